' Handles events on the stock-receipt detail grid: it keeps the cursor from moving right of an
' empty DrugID or DrugStoreID cell, lets Shift+F8 mark a row as not chosen, fills editor defaults
' from saved form settings, and shows a hint for each cell. The cursor and key handlers act only
' when ActionState is 21 or 31.
Imports TELDARA.Dictionary
Imports TELDARA.Inventory
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Report.Common
Imports TELDARA.Transaction.UI

Partial Public Class NhapKhoForm
    Inherits FormBase16

    ''' <summary>
    ''' Table bound to the grid rows. Its binding is ended after a row is marked, so the change
    ''' reaches the table.
    ''' </summary>
    Private dt_Copy As DataTable

    Private Sub ValidateRowRange(ByVal sender As Object, ByVal e As RangeEventArgs)
        ' And binds tighter than Or, so this exits when the grid is busy, when the top row is
        ' negative, or when ActionState is neither 21 nor 31.
        If Me.ctGrid.IsBusy Or e.NewRange.TopRow < 0 Or Not (Me.ActionState = 21) And Not (Me.ActionState = 31) Then
            Exit Sub
        End If
        If Me.ctGrid.Cols("DrugID").Visible Then
            ' Example: moving to column 5 of a row whose DrugID column (index 2) is empty snaps
            ' back to column 2, and the store check is skipped.
            If Me.ctGrid.GetDataDisplay(e.NewRange.TopRow, "DrugID") = "" Then
                If Me.ctGrid.Col > Me.ctGrid.Cols("DrugID").Index Then
                    Me.ctGrid.Col = Me.ctGrid.Cols("DrugID").Index
                End If
                Exit Sub
            End If
        End If
        If Me.ctGrid.Cols("DrugStoreID").Visible Then
            If Me.ctGrid.GetDataDisplay(e.NewRange.TopRow, "DrugStoreID") = "" Then
                If Me.ctGrid.Col > Me.ctGrid.Cols("DrugStoreID").Index Then
                    Me.ctGrid.Col = Me.ctGrid.Cols("DrugStoreID").Index
                End If
            End If
        End If
    End Sub

    Private Sub HandleKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If Me.ctGrid.Row < 0 Or Not (Me.ActionState = 21) And Not (Me.ActionState = 31) Then
            Exit Sub
        End If
        If Not e.Shift Then
            Exit Sub
        End If
        If e.KeyCode <> Keys.F8 Then
            Exit Sub
        End If
        Me.ctGrid.FinishEditing()
        ' New rows that are not yet committed cannot be marked.
        If Me.ctGrid.Rows(Me.ctGrid.Row).IsNew Then
            Exit Sub
        End If
        If App.Alert("Do you want to mark the current row as not chosen?", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            Me.ctGrid(Me.ctGrid.Row, "NotChoose") = -1
        End If
        ' Commits the pending edit so totalPhatSinh reads the new NotChoose value.
        Me.BindingContext(Me.dt_Copy).EndCurrentEdit()
        Me.totalPhatSinh()
        sender.Refresh()
    End Sub

    Private Sub HandleIdleEvent(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub ProcessRowColChange(ByVal sender As Object, ByVal e As RowColEventArgs)
        Dim ctlName As String = Nothing, ctlTag As String = Nothing, colName As String = Nothing
        If Me.ctGrid.Editor Is Nothing Then
            Exit Sub
        End If
        ctlName = sender.Name
        ctlTag = sender.Tag & ""
        colName = UCase(Me.ctGrid.Cols(e.Col).Name)
        ' The key joins the control name, its tag (empty when Nothing) and the upper-cased column
        ' name.
        If Not Me.FormSettings.Values.ContainsKey(ctlName & ctlTag & colName) Then
            Exit Sub
        End If
        If sender.Editor Is Nothing Then
            Exit Sub
        End If
        ' A default is applied only when the editor text is Nothing.
        If Not IsNothing(sender.Editor.Text) Then
            Exit Sub
        End If
        sender.Editor.Text = Me.GetDefaultValue(ctlName & ctlTag & colName, "")
    End Sub

    Private Sub ValidateCurrentCell(ByVal sender As Object, ByVal e As RowColEventArgs)
        ' The ExpireDate cell gets a date hint, and every other cell gets the Shift+F8 reminder.
        If e.Col = Me.ctGrid.Cols("ExpireDate").Index Then
            Me.ShowMessage("Please enter a valid date.")
        Else
            Me.ShowMessage("Press Shift+F8 to mark the current row.")
        End If
    End Sub

End Class
