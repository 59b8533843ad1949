' Maintains one lookup table in a C1FlexGrid bound to a DataTable, using clsDanhmucL1 for loading
' and single-row deletes and Db.UpdateAdapter for batch saves. On Shown the data object is
' configured with table, ID column and key columns, the table is loaded and the form enters view
' state. Add and Edit switch to an editing state that unlocks the grid and swaps the buttons to
' Save and Cancel. Each cell edit is checked against other rows for a duplicate key. Save commits
' the pending edit, drops or reports rows with blank keys, writes all DataTable changes at once
' and reloads.
Imports TELDARA.CoreLib, TELDARA.Controls
Imports TELDARA.LogManager
Imports C1.Win.C1FlexGrid

Public Class frmLoaiDoiTuong
    ''' <summary>
    ''' dtData is the grid's data source: c1gList_Load replaces it, Save sends its GetChanges, and
    ''' Cancel reverts it with RejectChanges.
    ''' </summary>
    Dim oDMLDT As New clsDanhmucL1, dtData As DataTable
    ''' <summary>
    ''' cKey lists the columns that together must be filled and unique; an empty array turns off
    ''' CheckDuplicate, ValidInput and the jump to an empty key cell.
    ''' </summary>
    Dim cTitle As String = "Loại đối tượng", cTableName As String = "bit1LoaiDoiTuong", cPrimary As String = "ID_LOAI_DT", cKey As String() = {"MA_LOAI_DT"}
    ''' <summary>
    ''' Each entry is a "column;caption" pair passed to SetupCaption.
    ''' </summary>
    Dim cCaption As String() = {"MA_LOAI_DT;Mã loại đối tượng", "TEN_LOAI_DT;Tên loại đối tượng"}

    ''' <summary>
    ''' In the new or update state the grid becomes editable and AutoSearch is turned off so typing
    ''' goes into cells; any other value, such as the 0 passed after Save, Cancel and Shown, gives
    ''' view state with editing and add-new locked.
    ''' </summary>
    Private Sub SetActionState(ByVal nState As Integer)
        Me.ActionState = nState
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            Me.SetControlsVisible(False, btnAdd, btnEdit, btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.c1gList.AllowEditing = True
            If Me.ActionState = EActionState.actionStateNew Then
                Me.c1gList.AllowAddNew = True
                ' With AllowAddNew on, the last row is the add-new row, so the cursor lands there
                ' in the first non-fixed column.
                Me.c1gList.Row = Me.c1gList.Rows.Count - 1
                Me.c1gList.Col = Me.c1gList.Cols.Fixed
            End If
            Me.c1gList.AutoSearch = AutoSearchEnum.None
        Else
            Me.SetControlsVisible(True, btnAdd, btnEdit, btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.c1gList.AllowAddNew = False
            Me.c1gList.AllowEditing = False
            Me.c1gList.AutoSearch = AutoSearchEnum.FromTop
        End If
        Me.c1gList.Focus()
    End Sub

    ''' <summary>
    ''' Returns an empty string when no other saved row matches iRow on every key column, else ", n"
    ''' with the data row number of the first match found scanning bottom up; with Rows.Fixed = 1, a
    ''' match at grid row 4 gives ", 4".
    ''' </summary>
    Public Function CheckDuplicate(ByVal iRow As Integer) As String
        Dim lDup As Boolean, cErr As String

        If cKey.Length <= 0 Then Return ""

        cErr = ""
        For i As Integer = Me.c1gList.Rows.Count - 1 To Me.c1gList.Rows.Fixed Step -1
            If Me.c1gList.Rows(i).IsNew Then Continue For
            If i = iRow Then Continue For
            'ERROR1: dong bi trung
            '------------------------
            lDup = True
            For ii As Integer = 0 To cKey.Length - 1
                ' During ValidateEdit the typed value is not yet in the cell, so the key column
                ' being edited is compared against the editor text and the other key columns
                ' against iRow's displayed value.
                If Me.c1gList.Cols(cKey(ii)).Index = Me.c1gList.Col AndAlso Me.c1gList.Editor IsNot Nothing Then
                    lDup = Me.c1gList.GetData(i, cKey(ii)).Equals(Me.c1gList.Editor.Text)
                Else
                    lDup = Me.c1gList.GetData(i, cKey(ii)).Equals(Me.c1gList.GetDataDisplay(iRow, cKey(ii)))
                End If
                ' One differing key column is enough for this row not to be a duplicate.
                If Not lDup Then Exit For
            Next
            If lDup Then
                cErr = cErr & ", " & CStr(i - Me.c1gList.Rows.Fixed + 1) & ""
                Return cErr
            End If
        Next

        Return cErr
    End Function

    ''' <summary>
    ''' Replaces dtData with a fresh LoadTable result, so unsaved grid changes are dropped; IsBusy
    ''' makes AfterRowColChange ignore the row changes that rebinding fires.
    ''' </summary>
    Public Sub c1gList_Load()
        Me.c1gList.IsBusy = True
        dtData = oDMLDT.LoadTable("")
        With Me.c1gList
            .DataSource = dtData
            .SetupCaption(cCaption)
            .IsBusy = False
        End With
        Fx.C1Grid_OnSelect(Me.c1gList, False, -1, -1, True)
    End Sub

    ''' <summary>
    ''' Scans bottom up, so removing a blank row does not shift rows still to be checked. With the
    ''' single key in cKey, nEmpty is 0 or 1, so a blank row is always dropped and no error text is
    ''' built.
    ''' </summary>
    Function ValidInput() As Boolean
        Dim cErr As String, cCDErr As String, nEmpty As Integer

        If cKey.Length <= 0 Then Return True

        cErr = ""
        For iRowCount As Integer = Me.c1gList.Rows.Count - 1 To Me.c1gList.Rows.Fixed Step -1
            nEmpty = 0
            cCDErr = ""
            '1. Kiem tra trong du lieu
            '-------------------------------------------
            For nColIndex As Integer = 0 To cKey.Length - 1
                If Me.c1gList.GetDataDisplay(iRowCount, cKey(nColIndex)) = "" Then
                    Fx.AddString(cCDErr, "" & Me.c1gList.Cols(cKey(nColIndex)).Caption, "'")
                    nEmpty += 1
                End If
            Next
            If nEmpty > 0 Then
                ' A row with every key blank is dropped, except the add-new row, which is kept. A
                ' row with only some keys blank is reported by the same row number as the
                ' duplicate check, followed by the missing captions.
                If nEmpty = cKey.Length Then
                    If Not Me.c1gList.Rows(iRowCount).IsNew Then
                        Me.c1gList.RemoveItem(iRowCount)
                    End If
                ElseIf cCDErr <> "" Then
                    cErr = cErr & "" & CStr(iRowCount - Me.c1gList.Rows.Fixed + 1) & "" & cCDErr
                End If
            End If
        Next

        ' Returns True when no row was reported; otherwise shows the collected row numbers and
        ' captions and returns False, which keeps the form in edit state.
        If cErr = "" Then Return True

        Fx.ThongBao("" & cErr, MessageBoxButtons.OK, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
        Return False
    End Function

#Region " Events "

    Private Sub frmLoaiDoiTuong_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The data object must be configured here before c1gList_Load, which calls its LoadTable.
        oDMLDT = New clsDanhmucL1(cTableName)
        oDMLDT.mIDColumn = cPrimary
        oDMLDT.mKeyColumns = cKey

        Me.Text = cTitle
        Me.varTITLE.Text = cTitle.ToUpper()

        c1gList_Load()

        SetActionState(0)
    End Sub

    Private Sub frmLoaiDoiTuong_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F12 works only in edit mode (Add hidden), F10 in either mode. F8, F3 and F4 work only in
        ' view mode (Cancel hidden).
        If e.KeyCode = Keys.F12 And Not btnAdd.Visible Then
            btnSave_Click(btnSave, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.F10 And btnClose.Visible Then
            btnClose_Click(btnClose, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.F8 And Not btnCancel.Visible Then
            btnDelete_Click(btnDelete, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.F3 And Not btnCancel.Visible Then
            btnEdit_Click(btnEdit, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.F4 And Not btnCancel.Visible Then
            btnAdd_Click(btnAdd, e)
            Exit Sub
        End If
        ' While a cell editor is open, Escape is left to the grid to close the editor; a second
        ' Escape then asks to cancel the edit state.
        If e.KeyCode = Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                If Me.c1gList.Editor Is Nothing Then
                    btnCancel_Click(btnCancel, e)
                End If
            Else
                btnClose_Click(btnClose, e)
            End If
            Exit Sub
        End If
        ' Keys not handled above go to HandleNextTAB.
        Fx.HandleNextTAB(CType(sender, Form), e)
    End Sub

    ''' <summary>
    ''' Only the edit states ask for confirmation; answering No keeps the form open, Yes closes it
    ''' without saving.
    ''' </summary>
    Private Sub frmLoaiDoiTuong_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmLoaiDoiTuong_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        SetActionState(21)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Edit mode is entered only when the grid has at least one data row.
        If Me.c1gList.Rows.Count - Me.c1gList.Rows.Fixed > 0 Then
            SetActionState(31)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim iCount As Integer = 0
        Try
            ' Both calls push the pending cell edit into dtData; without them ValidInput and
            ' GetChanges would miss the last typed value.
            Me.c1gList.FinishEditing()
            Me.BindingContext(dtData).EndCurrentEdit()

            If Not Me.ValidInput Then Exit Sub

            If dtData.GetChanges IsNot Nothing Then
                ' The returned count of affected rows decides which alert is shown and whether the
                ' grid is reloaded.
                iCount += Db.UpdateAdapter(oDMLDT.TableName, dtData, Nothing)
            End If

            If iCount > 0 Then
                Fx.Alert("" & CStr(iCount) & "", 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
                Me.c1gList_Load()
                ' Flags the owner form to reload so it sees the saved values.
                If Me.Owner IsNot Nothing Then Fx.SetReloadState(Me.Owner, True)
            Else
                Fx.Alert("", 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
            End If
            SetActionState(0)
        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
            ' RejectChanges reverts every change not yet accepted in dtData before returning to
            ' view state.
            dtData.RejectChanges()
            SetActionState(0)
        Else
            Exit Sub
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Skips when no row is selected, the grid is empty, the row is the add-new row, or its ID
        ' is null or zero.
        If Me.c1gList.Row = -1 Then Exit Sub
        If Me.c1gList.Rows.Count - Me.c1gList.Rows.Fixed <= 0 Then Exit Sub
        If Me.c1gList.Rows(Me.c1gList.Row).IsNew Then Exit Sub
        If IsDBNull(Me.c1gList(Me.c1gList.Row, cPrimary)) Then Exit Sub

        If Me.c1gList(Me.c1gList.Row, cPrimary) <> 0 Then
            If Fx.ThongBao("Dòng đang xem sẽ bị xóa khỏi grid. Thực hiện xóa ?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then Exit Sub

            ' The row is deleted in the database at once by its ID; the grid row is removed only
            ' when the delete reports at least one row.
            If oDMLDT.Delete(Me.c1gList(Me.c1gList.Row, cPrimary)) <= 0 Then Exit Sub

            Me.c1gList.RemoveItem(Me.c1gList.Row)
            ' AcceptChanges commits the removal locally so a later Save does not send it again.
            dtData.AcceptChanges()
            Fx.C1Grid_OnSelect(Me.c1gList, False, -1, -1, True)
        End If
    End Sub

    ''' <summary>
    ''' Moves the cursor to the first visible key column that is empty on the new row, so entering
    ''' the add-new row lands on the code cell.
    ''' </summary>
    Private Sub c1gList_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1gList.AfterRowColChange
        If Me.c1gList.IsBusy Or Me.c1gList.Row < 0 Then Exit Sub
        If cKey.Length <= 0 Then Exit Sub
        For i As Integer = 0 To cKey.Length - 1
            If Not Me.c1gList.Cols(cKey(i)).Visible Then Continue For
            If Me.c1gList.GetDataDisplay(Me.c1gList.Row, cKey(i)) <> "" Then Continue For
            Me.c1gList.Col = Me.c1gList.Cols(cKey(i)).Index
            Exit Sub
        Next
    End Sub

    ''' <summary>
    ''' In states 21 and 31, F8 only removes the row from the grid; it reaches the database when
    ''' Save sends the changes, or is undone by Cancel.
    ''' </summary>
    Private Sub c1gList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1gList.KeyDown
        If Me.c1gList.Row = -1 Then Exit Sub
        If Me.c1gList.Rows(Me.c1gList.Row).IsNew Then Exit Sub
        Select Case Me.ActionState
            Case 21, 31
                If e.KeyCode = Keys.F8 Then
                    If Fx.ThongBao("Dòng đang xem sẽ bị xóa khỏi grid. Thực hiện xóa ?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, System.Drawing.ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then Exit Sub
                    Me.c1gList.RemoveItem(Me.c1gList.Row)
                    Fx.C1Grid_OnSelect(CType(sender, C1FlexGrid), False, -1, -1, True)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Cancelling here rejects the edited value while another saved row has the same key, and the
    ''' alert shows that row's number.
    ''' </summary>
    Private Sub c1gList_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles c1gList.ValidateEdit
        Dim cErr As String
        cErr = CheckDuplicate(e.Row)
        If cErr <> "" Then
            Fx.Alert("" & cErr, 5, MessageBoxIcon.Information, System.Drawing.ContentAlignment.MiddleLeft)
            e.Cancel = True
            Exit Sub
        End If
    End Sub
#End Region
End Class
