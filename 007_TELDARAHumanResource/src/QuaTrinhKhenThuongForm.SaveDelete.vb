' Saves edits to the grid's data table and handles keyboard deletion of grid rows. Save_Click
' commits pending edits, stops when nothing changed or validation fails, fills an empty key column
' on remaining rows with m_ID_DT, writes the table through UpdateDataTable and reloads on success.
' Grid_KeyDown removes the current row on F8 or Delete, asking first when the row holds a value in
' a certain column. mData is the table both the binding context and the save path use.
#Region "Imports directives"
Imports TELDARA.Common
Imports TELDARA.Common.DataUtils
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.CommonUtils
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.CommonTypes
Imports TELDARA.CoreSystem.SystemUtils
Imports System.Reflection
Imports System.Runtime.CompilerServices
#End Region

Partial Public Class QuaTrinhKhenThuongForm
    Inherits TELDARA.CoreLib.FormBase16

#Region "Variables declaration"
    ''' <summary>
    ''' Table whose pending changes Save_Click checks, completes and writes back.
    ''' </summary>
    Private mData As DataTable
#End Region

#Region "Controls Events"
    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Sub Save_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim lastIndex As Integer
        Dim rowIndex As Integer
        Try
            ' Ending the grid edit and then the current binding edit pushes any half-typed cell
            ' value into mData, so GetChanges below sees it.
            c1gList.FinishEditing(False)
            Me.BindingContext(mData).EndCurrentEdit()

            ' With nothing changed, a message is shown and the toolbar refreshed, but edit mode is
            ' left as it is.
            If mData.GetChanges() Is Nothing Then
                ShowMessage(GetText(166069), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                UpdateToolbar(Me.EditMode)
                Exit Sub
            End If

            If Not ValidateData() Then
                Return
            End If

            lastIndex = mData.Rows.Count - 1
            For rowIndex = 0 To lastIndex
                ' Deleted rows are skipped because reading a field of a deleted DataRow throws;
                ' any other row with a null in that column gets m_ID_DT.
                If mData.Rows(rowIndex).RowState <> DataRowState.Deleted Then
                    If IsDBNull(mData.Rows(rowIndex)(GetText(6688))) Then
                        mData.Rows(rowIndex)(GetText(6688)) = m_ID_DT
                    End If
                End If
            Next

            ' A positive count from UpdateDataTable counts as success and reloads the data; zero
            ' or less shows the same message as the no-change case, and edit mode resets to 0
            ' either way.
            If UpdateDataTable(GetText(470320), mData, Nothing) > 0 Then
                ShowMessage(GetText(166119), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                LoadData()
            Else
                ShowMessage(GetText(166069), 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            End If

            SetEditMode(0)
            UpdateToolbar(Me.EditMode)

        Catch ex As Exception
            ' On error, edit mode and toolbar are left unchanged.
            ShowMessage(GetText(166043) & ex.Message, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
            LogMsg(MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            ' Deletion needs the grid to allow it and have focus, with plain F8 or Delete and
            ' neither Ctrl nor Alt.
            If c1gList.AllowDelete Then
                If Not c1gList.Focused Then
                    Exit Sub
                End If
                If e.Control Then
                    Exit Sub
                End If
                If e.Alt Then
                    Exit Sub
                End If
                If Not (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                    Exit Sub
                End If
                If c1gList.AllowDelete And (e.KeyCode = Keys.F8 Or e.KeyCode = Keys.Delete) Then
                    ' A row whose column is null or Nothing is removed at once; otherwise a Yes/No
                    ' prompt, defaulting to No, must be answered Yes.
                    If IsDBNull(c1gList(c1gList.Row, GetText(379228))) OrElse c1gList(c1gList.Row, GetText(379228)) Is Nothing Then
                        c1gList.RemoveItem(c1gList.Row)
                    ElseIf ShowMessage(GetText(620672) & c1gList(c1gList.Row, GetText(372148)) & GetText(462118) & lblHoTen.Text & GetText(462154) & GetText(462188) & cboNhanVien.SelectedItem(GetText(47672)) & GetText(462196), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
                        c1gList.RemoveItem(c1gList.Row)
                    Else
                        ' Answering No reselects the current cell and keeps the row.
                        c1gList.Select(c1gList.Row, c1gList.Col)
                    End If
                End If
            End If

        Catch ex As Exception
            LogMsg(MethodBase.GetCurrentMethod().Name, ex)
        End Try
    End Sub

#End Region

End Class
