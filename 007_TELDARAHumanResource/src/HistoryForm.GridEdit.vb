' Saves, cancels and deletes rows in the c1gList grid, which is bound to m_DataSource, and
' prepares and checks the grid's cell editors. On save, pending edits are committed and empty
' cells get defaults from moGL. The rows are then validated and written through moGL.DataAccess,
' and the grid is reloaded. The delete command removes a row from the database at once through
' moGL.DeleteData, while Ctrl+F8 only removes the grid row, so that removal waits for the next
' save.
Imports TELDARA.Common
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary
Imports TELDARA.Report
Imports TELDARA.Extensions
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreSystem

Partial Public Class HistoryForm : Inherits FormBase16

    ''' <summary>
    ''' Gives the key field, field lists, search columns, default values and data access used by
    ''' every handler below.
    ''' </summary>
    Private moGL As HistoryClass

#Region "Event"

    Private Sub btnF10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The open edit is committed to the data source first, so the default-filling loops
            ' below see the edited values.
            EndEdit(c1gList)
            Me.BindingContext(m_DataSource).EndCurrentEdit()

            For Each strL_Field As String In moGL.CellEditDefaultValuesHashtable.Keys
                If IsNothing(c1gList.Cols(strL_Field)) Then Continue For
                For intL_Row As Integer = c1gList.Rows.Fixed To c1gList.Rows.Count - 1
                    ' Node rows are not data rows and are skipped by every loop here.
                    If c1gList.Rows(intL_Row).IsNode Then Continue For
                    ' Only null cells take the default, so values the user entered are kept.
                    If IsDBNull(c1gList.Rows(intL_Row)(strL_Field)) Then
                        c1gList.Rows(intL_Row)(strL_Field) = moGL.CellEditDefaultValuesHashtable(strL_Field)
                    End If
                Next
            Next

            For intL_Row As Integer = c1gList.Rows.Fixed To c1gList.Rows.Count - 1
                ' Each data row that is still empty in m_HistoryKey gets m_HistoryValue.
                If c1gList.Rows(intL_Row).IsNode = False AndAlso _
                   IsDBNull(c1gList.Rows(intL_Row)(m_HistoryKey)) _
                    Then
                    c1gList.Rows(intL_Row)(m_HistoryKey) = m_HistoryValue
                End If
            Next
            ' A second commit pushes the filled values into m_DataSource before ValidInput and
            ' GetChanges read it.
            Me.BindingContext(m_DataSource).EndCurrentEdit()

            If Not ValidInput() Then Exit Sub

            Dim intL_ResultCount As Integer = 0

            ' SaveChanges runs only when something is pending, and its return is the record count
            ' shown in the message.
            If m_DataSource.GetChanges IsNot Nothing Then intL_ResultCount += moGL.DataAccess.SaveChanges(m_DataSource, Nothing)


            ' A count of zero covers both "nothing pending" and "nothing saved", and both show
            ' NO_CHANGE.
            If intL_ResultCount > 0 Then
                ShowMessage(MESSAGE.DATA_UPDATED & " (" & intL_ResultCount & " " & MESSAGE.DATA_RECORD & ")")
                c1gList_Load()

                If Not ActionLog Is Nothing Then ActionLog.Invoke(PropertyHelper.GetName(Of FormBase, Integer)(Function(x) x.ActionState), 15)
                WriteActionLog(31, DICTIONARY.TABLE & ":" & m_TableName, moGL.FunctionName, "", "", "")
            Else
                ShowMessage(MESSAGE.NO_CHANGE)
            End If
            ' The action state is reset after either message, but not when ValidInput fails or an
            ' exception is caught.
            SetActionState(0)
        Catch ex As Exception
            Call LogError(System.Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Call ShowMessage(ex.Message)
        End Try
    End Sub

    Private Sub CommandCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ShowMessage(MESSAGE.ClearData, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' RejectChanges reverts every pending row in the table, not just the current one.
            m_DataSource.RejectChanges()
            SetActionState(0)
        End If
    End Sub

    Private Sub CommandDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If c1gList.Row < c1gList.Rows.Fixed Then Exit Sub
        If c1gList.Rows(c1gList.Row).IsNode Then Exit Sub
        If IsDBNull(c1gList(c1gList.Row, moGL.KeyField)) Then Exit Sub
        Dim blnChange As Boolean = False
        ' What counts as a non-empty key depends on the column type: a Guid that is not Nothing,
        ' an Integer other than 0, or any other value with non-empty text.
        If m_DataSource.Columns(moGL.KeyField).DataType Is GetType(Guid) Then
            If c1gList(c1gList.Row, moGL.KeyField) IsNot Nothing Then
                blnChange = True
            End If
        ElseIf m_DataSource.Columns(moGL.KeyField).DataType Is GetType(Integer) Then
            If c1gList(c1gList.Row, moGL.KeyField) <> 0 Then
                blnChange = True
            End If
        ElseIf c1gList(c1gList.Row, moGL.KeyField).ToString <> "" Then
            blnChange = True
        End If
        If Not blnChange Then Exit Sub
        If ShowMessage(MESSAGE.DELETE_EMPTY_KEY, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then Exit Sub
        ' The database delete runs first; if it reports 0 or fewer rows, the grid is left
        ' untouched.
        If moGL.DeleteData(moGL.KeyField, c1gList(c1gList.Row, moGL.KeyField)) <= 0 Then Exit Sub
        ' The row view is taken before RemoveItem, because after removal c1gList.Row points at
        ' another row.
        Dim drvL_Row As DataRowView = TryCast(c1gList.Rows(c1gList.Row).DataSource, DataRowView)
        c1gList.RemoveItem(c1gList.Row)
        ' AcceptChanges applies only to the removed row, so it is not deleted again on save
        ' and other unsaved edits stay pending.
        If drvL_Row IsNot Nothing Then drvL_Row.Row.AcceptChanges()
        sender.Refresh()
    End Sub

    Private Sub c1gList_AfterAddRow(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        lblTotal.Text = String.Format(DICTIONARY.TOTAL_RECORD, m_DataSource.Rows.Count)
    End Sub

    Private Sub c1gList_AfterDeleteRow(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        lblTotal.Text = String.Format(DICTIONARY.TOTAL_RECORD, m_DataSource.Rows.Count)
    End Sub

    Private Sub c1gList_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles c1gList.AfterEdit
        ' Editing the search column stores its new value in m_SearchValue.
        If sender.Cols(e.Col).Name = m_SearchColumn Then
            m_SearchValue = sender.Rows(e.Row)(e.Col)
        End If
        sender.AutoSizeCol(e.Col)
        sender.AutoSizeRow(e.Row)
    End Sub

    Private Sub c1gList_CurrentCellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs)
        ' When enabled, this moves the cursor to the first search column whose text is empty. For
        ' example, with SearchColumn {A, B}, A filled and B empty, column B is selected.
        If Not m_FocusToEmptyKey Then Return
        If c1gList.IsLoading Or c1gList.Row < c1gList.Rows.Fixed Then Return
        ' Columns missing from the grid are passed over inside the loop.
        If moGL.SearchColumn.Length <= 0 Then Return
        For intL_Column As Integer = 0 To moGL.SearchColumn.Length - 1
            If Not IsNothing(c1gList.Cols(moGL.SearchColumn(intL_Column))) Then
                If c1gList.GetDataDisplay(c1gList.Row, moGL.SearchColumn(intL_Column)) = "" Then
                    c1gList.Col = c1gList.Cols(moGL.SearchColumn(intL_Column)).Index
                    Exit For
                End If
            End If
        Next
    End Sub

    Private Sub c1gList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1gList.KeyDown
        ' A Row of -1 means there is no current row.
        If c1gList.Row = -1 Then Return
        If c1gList.Rows(c1gList.Row).IsNode Then Exit Sub
        ' Ctrl+F8 works only in action states 21 and 31. It calls no DeleteData, so the removal
        ' stays pending in m_DataSource until btnF10_Click saves it.
        If Me.ActionState = 21 OrElse Me.ActionState = 31 Then
            If e.Control AndAlso e.KeyCode = Keys.F8 Then
                If ShowMessage(MESSAGE.DELETE_EMPTY_KEY, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then Exit Sub
                c1gList.RemoveItem(c1gList.Row)
                sender.Refresh()
            End If
        End If
    End Sub

    Private Sub c1gList_PrepareEditControl(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        Dim strCol_Name As String

        ' Nothing is done while the grid is loading or when the cursor is on a fixed row or
        ' column.
        If c1gList.IsLoading Or c1gList.Row < c1gList.Rows.Fixed Or c1gList.Col < c1gList.Cols.Fixed Then
            Return
        End If

        strCol_Name = c1gList.Cols(e.Col).Name
        ' String columns listed in moGL.Fields are typed in upper case, and the editor is cast to
        ' a TextBox.
        If Array.IndexOf(Of String)(moGL.Fields, strCol_Name) >= 0 AndAlso c1gList.Cols(e.Col).DataType Is GetType(String) Then
            CType(c1gList.Editor, TextBox).CharacterCasing = CharacterCasing.Upper
        End If

        ' A default is put into the editor only when it is empty, so an existing value is never
        ' overwritten.
        If moGL.CellEditDefaultValuesHashtable.ContainsKey(strCol_Name) AndAlso String.IsNullOrEmpty(c1gList.Editor.Text) Then
            c1gList.Editor.Text = CStr(moGL.CellEditDefaultValuesHashtable(strCol_Name))
        End If
    End Sub

    Private Sub c1gList_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles c1gList.SetupEditor

    End Sub

    Private Sub c1gList_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles c1gList.ValidateEdit
        ' CheckDuplicate returns an empty string when there is no clash. Any other text is added
        ' to the message, and the edit is cancelled.
        Dim strL_ValidData As String = CheckDuplicate(e.Row)
        If strL_ValidData <> "" Then
            ShowMessage(MESSAGE.DATA_DUPLICATE & strL_ValidData)
            e.Cancel = True
        End If
    End Sub

#End Region


End Class
