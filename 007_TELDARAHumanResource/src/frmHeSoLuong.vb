' Edits the rows of one database table in a C1FlexGrid, using the form as a browse/edit screen.
' The Shown handler binds mDanhmuc to Table_Name, loads the rows into dt, which the grid uses as
' its DataSource, and enters browse mode. Add and Edit switch the buttons and the grid into edit
' mode. Save validates the key columns, writes every pending change in dt back in one adapter
' call, then reloads. Cancel reverts dt instead. Delete bypasses dt's pending changes and removes
' one row from the database at once. ActionState drives which buttons and shortcut keys are live.
Imports TELDARA.CoreLib
Imports TELDARA.LogManager
Imports TELDARA.CoreSystem
Imports System.Reflection
Imports TELDARA.Controls

Public Class frmHeSoLuong

    ''' <summary>
    ''' Replaced in the Shown handler by an instance bound to Table_Name, ID_Table and KeyCols, so
    ''' loads and deletes must not run before the form is shown.
    ''' </summary>
    Private mDanhmuc As New clsDanhmucL1
    ''' <summary>
    ''' Reassigned on every c1gList_Load. Save, Cancel and Delete all act on whichever table the
    ''' grid is currently bound to.
    ''' </summary>
    Private dt As DataTable
    Dim sTitle As String = "khai báo hệ số lương"
    Dim Table_Name As String = "HU_HESO_LUONG"
    Dim ID_Table As String = "IDHESO"
    ''' <summary>
    ''' Key columns drive the duplicate check, the blank-row handling in ValidInput, the cursor jump
    ''' in AfterRowColChange and the upper-casing in SetupEditor.
    ''' </summary>
    Dim KeyCols() As String = New String() {"MA"}
    ''' <summary>
    ''' Captions passed to SetupCaption. Only the first four entries name columns; the rest are
    ''' empty strings.
    ''' </summary>
    Dim DEPConds() As String = New String() {"MA", "TEN", "VALUE", "GHICHU", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
    Dim dDanhMuc_PL As DataTable
    Dim dNgachLuong As DataTable

    ''' <summary>
    ''' Treats only EActionState's New and Update values as editing. Any other value, including 0
    ''' from Shown, Save and Cancel, restores browse mode.
    ''' </summary>
    Private Sub SetActionState(ByVal iState As Integer)
        ActionState = iState
        If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
            SetControlsVisible(False, Me.btnAdd, Me.btnEdit, Me.btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(True, Me.btnSave, Me.btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            c1gList.AllowEditing = True
            If ActionState = EActionState.actionStateNew Then
                c1gList.AllowAddNew = True
                ' With AllowAddNew on, the last grid row is the placeholder for a new record, so
                ' the cursor lands there ready for typing.
                c1gList.Row = c1gList.Rows.Count - 1
                c1gList.Col = c1gList.Cols.Fixed
            End If
            ' Switching AutoSearch off while editing keeps typed characters in the cell instead of
            ' jumping to a matching row.
            c1gList.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.None
        Else
            SetControlsVisible(True, Me.btnAdd, Me.btnEdit, Me.btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(False, Me.btnSave, Me.btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            c1gList.AllowAddNew = False
            c1gList.AllowEditing = False
            c1gList.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromTop
        End If
        c1gList.Focus()
    End Sub

    Public Function CheckDuplicate(ByVal iRow As Integer) As String
        Dim msg As String
        Dim I, iCol As Integer
        Dim bResult As Boolean
        If KeyCols.Length > 0 Then
            msg = ""
            For I = c1gList.Rows.Count - 1 To c1gList.Rows.Fixed Step -1
                If Not c1gList.Rows(I).IsNew AndAlso I <> iRow Then
                    bResult = True
                    For iCol = 0 To KeyCols.Length - 1
                        ' During ValidateEdit the typed value is not yet in the cell, so the open
                        ' editor's text stands in for the column being edited.
                        If c1gList.Cols(KeyCols(iCol)).Index = c1gList.Col AndAlso c1gList.Editor IsNot Nothing Then
                            bResult = c1gList.GetData(I, KeyCols(iCol)).Equals(c1gList.Editor.Text)
                        Else
                            bResult = c1gList.GetData(I, KeyCols(iCol)).Equals(c1gList.GetData(iRow, KeyCols(iCol)))
                        End If
                        If Not bResult Then
                            Exit For
                        End If
                    Next
                    If bResult Then
                        msg = msg & "Dữ liệu bị trùng với dòng " & (I - c1gList.Rows.Fixed + 1) & "."
                        CheckDuplicate = msg
                        Exit Function
                    End If
                End If
            Next
            CheckDuplicate = msg
        Else
            CheckDuplicate = ""
        End If
    End Function

    ''' <summary>
    ''' IsBusy makes AfterRowColChange and ValidateEdit ignore the events raised while the grid is
    ''' rebound.
    ''' </summary>
    Public Sub c1gList_Load()
        c1gList.IsBusy = True
        Dim sSQL As String = ""
        sSQL = "***"
        dt = mDanhmuc.LoadTable(sSQL)
        c1gList.DataSource = dt
        c1gList.SetupCaption(DEPConds)
        c1gList.IsBusy = False
        Fx.C1Grid_OnSelect(c1gList, False, -1, -1, True)
    End Sub

    ''' <summary>
    ''' Walks rows bottom-up so that RemoveItem does not shift rows still to be visited. A committed
    ''' row with every key blank is dropped, not reported. A row with only some keys blank adds an
    ''' error. With the single key MA, iCount is either 0 or 1, so blank rows are removed and no
    ''' message is ever built.
    ''' </summary>
    Public Function ValidInput() As Boolean
        Dim sError As String
        Dim sRowError As String
        Dim I, iCount, iEndCol, iCol As Integer
        If KeyCols.Length > 0 Then
            sError = ""
            For I = c1gList.Rows.Count - 1 To c1gList.Rows.Fixed Step -1
                iCount = 0
                sRowError = ""
                iEndCol = KeyCols.Length - 1
                For iCol = 0 To iEndCol
                    If c1gList.GetDataDisplay(I, KeyCols(iCol)) = "" Then
                        Fx.AddString(sRowError, "Vui lòng nhập " & c1gList.Cols(KeyCols(iCol)).Caption, ", ")
                        iCount += 1
                    End If
                Next
                If iCount > 0 Then
                    If iCount = KeyCols.Length Then
                        If Not c1gList.Rows(I).IsNew Then
                            c1gList.RemoveItem(I)
                        End If
                    ElseIf sRowError <> "" Then
                        ' Labels rows by raw grid index plus one. With Rows.Fixed = 1, grid index
                        ' 2 appears as row 3.
                        sError = sError & vbCrLf & "Dòng " & (I + 1) & ": " & sRowError
                    End If
                End If
            Next
            If sError = "" Then
                ValidInput = True
            Else
                Fx.ThongBao("Dữ liệu chưa hợp lệ:" & sError, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                ValidInput = False
            End If
        Else
            ValidInput = True
        End If
    End Function

    ''' <summary>
    ''' The data object has to be configured before c1gList_Load, because the load goes through it.
    ''' </summary>
    Private Sub frmHeSoLuong_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        mDanhmuc = New clsDanhmucL1(Table_Name)
        mDanhmuc.mIDColumn = ID_Table
        mDanhmuc.mKeyColumns = KeyCols
        Me.Text = sTitle
        varTITLE.Text = sTitle.ToUpper
        c1gList_Load()
        SetActionState(0)
    End Sub

    Private Sub frmHeSoLuong_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F12 acts only while editing (btnAdd hidden), F10 in either mode. F8, F3 and F4 act only
        ' while browsing (btnCancel hidden). This relies on KeyPreview being set on the form.
        If e.KeyCode = Keys.F12 And Not btnAdd.Visible Then
            btnSave_Click(btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And btnClose.Visible Then
            btnClose_Click(btnClose, e)
        ElseIf e.KeyCode = Keys.F8 And Not btnCancel.Visible Then
            btnDelete_Click(btnDelete, e)
        ElseIf e.KeyCode = Keys.F3 And Not btnCancel.Visible Then
            btnEdit_Click(btnEdit, e)
        ElseIf e.KeyCode = Keys.F4 And Not btnCancel.Visible Then
            btnAdd_Click(btnAdd, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
                ' While a cell editor is open, Escape is left to the grid to close the editor;
                ' only a second Escape asks to cancel the whole edit.
                If c1gList.Editor Is Nothing Then
                    btnCancel_Click(btnCancel, e)
                End If
            Else
                btnClose_Click(btnClose, e)
            End If
        Else
            ' Keys not handled above go to Fx.HandleNextTAB with the form as the target.
            Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

    ''' <summary>
    ''' Answering No keeps the form open in edit mode. Answering Yes closes it without rejecting
    ''' dt's changes.
    ''' </summary>
    Private Sub frmHeSoLuong_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
            If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands focus back to the owning form, if any, once this one is gone.
    ''' </summary>
    Private Sub frmHeSoLuong_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Whenever the cursor lands on a row whose visible key cell is still empty, it is pulled to
    ''' that key column, so a new row starts at its key.
    ''' </summary>
    Private Sub c1gList_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1gList.AfterRowColChange
        Dim I As Integer
        If c1gList.IsBusy Or c1gList.Row < 0 Then Exit Sub
        If KeyCols.Length > 0 Then
            For I = 0 To KeyCols.Length - 1
                If c1gList.Cols(KeyCols(I)).Visible Then
                    If c1gList.GetDataDisplay(c1gList.Row, KeyCols(I)) = "" Then
                        c1gList.Col = c1gList.Cols(KeyCols(I)).Index
                        Exit Sub
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' String key columns get an upper-case text editor, so keys are stored in capitals and compare
    ''' equal in CheckDuplicate regardless of how they were typed.
    ''' </summary>
    Private Sub c1gList_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles c1gList.SetupEditor
        Dim I As Integer
        If KeyCols.Length > 0 Then
            For I = 0 To KeyCols.Length - 1
                If KeyCols(I) = c1gList.Cols(e.Col).Name Then
                    If c1gList.Cols(e.Col).DataType Is GetType(String) Then
                        CType(c1gList.Editor, System.Windows.Forms.TextBox).CharacterCasing = CharacterCasing.Upper
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs only in edit mode. MABACLUONG and MASO cells must match a row returned by the lookup's
    ''' SelectList. Setting e.Cancel keeps the editor open with the rejected text. An exception is
    ''' shown and logged but does not cancel the edit.
    ''' </summary>
    Private Sub c1gList_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles c1gList.ValidateEdit
        Dim columnName As String
        Dim sError As String
        If c1gList.IsBusy Or ActionState = 0 Then Exit Sub
        If c1gList.Row < 0 Then Exit Sub
        columnName = c1gList.Cols(e.Col).Name.ToUpper
        Try
            If columnName = "MABACLUONG" Then
                Dim bac As New bit1BacLuong
                Dim r1 As DataRow = bac.SelectList(Me, sender, dDanhMuc_PL, "IDBACLUONG, IDHESOLUONG, MABACLUONG, TENNGACH, TENHESO, TENBACLUONG", "MABACLUONG", Me.c1gList.Editor.Text, False)
                If r1 Is Nothing Then
                    e.Cancel = True
                    Exit Sub
                End If
            ElseIf columnName = "MASO" Then
                Dim ngach As New bit1NgachLuong
                Dim r As DataRow = ngach.SelectList(Me, sender, dNgachLuong, "IDNGACHLUONG, IDHESOLUONG, MASO, TENNGACH, TENHESO, TENBACLUONG, VALUE", "MASO", Me.c1gList.Editor.Text, False)
                If r Is Nothing Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            ' Runs for every edited column, not only key columns, so any edit on a row that
            ' already duplicates another row's key is refused.
            sError = CheckDuplicate(e.Row)
            If sError <> "" Then
                Fx.Alert("Dữ liệu bị trùng: " & sError, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                e.Cancel = True
            End If
        Catch ex As Exception
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' SetActionState decides from this value, checked against EActionState, whether the grid
        ' opens for a new row.
        SetActionState(21)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Needs at least one data row. With Rows.Count = 1 and Rows.Fixed = 1, nothing happens.
        If c1gList.Rows.Count - c1gList.Rows.Fixed > 0 Then
            SetActionState(31)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim iCount As Integer = 0
        Try
            ' FinishEditing commits the open cell, which fires ValidateEdit. EndCurrentEdit then
            ' pushes the current row's pending edit into dt, so the adapter sees it.
            c1gList.FinishEditing()
            Me.BindingContext(dt).EndCurrentEdit()
            ' On invalid input, or on an exception below, SetActionState(0) is skipped and the
            ' form stays in edit mode with its changes intact.
            If Not ValidInput() Then Exit Sub
            ' Sends every added, changed and deleted row of dt to the table in one call and
            ' returns the number of rows affected.
            iCount = CInt(Db.UpdateAdapter("HU_HESO_LUONG", dt, Nothing))
            If iCount > 0 Then
                Fx.Alert("Cập nhật dữ liệu thành công!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Else
                Fx.Alert("Cập nhật dữ liệu không thành công!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            End If
            If iCount > 0 Then
                Fx.Alert(" Đã lưu " & iCount & " dòng làm việc.....", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                ' Reloading replaces dt with fresh rows, so generated IDs appear and the grid has
                ' no pending changes left. The owner is flagged to reload its own data.
                c1gList_Load()
                If Me.Owner IsNot Nothing Then
                    Fx.SetReloadState(Me.Owner, True)
                End If
            Else
                Fx.Alert("Kết thúc cập nhật.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            End If
            SetActionState(0)
        Catch ex As Exception
            LogService.Error(MethodBase.GetCurrentMethod.Name, ex)
            Fx.Alert(ex.Message, 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then Exit Sub
        ' Reverts every row to the last load or AcceptChanges, dropping added rows and restoring
        ' edited or removed ones.
        dt.RejectChanges()
        SetActionState(0)
    End Sub

    ''' <summary>
    ''' Deletes straight from the database by the row's ID, outside the Save path. The new-row
    ''' placeholder and rows without an ID are skipped.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If c1gList.Row <> -1 AndAlso c1gList.Rows.Count - c1gList.Rows.Fixed > 0 Then
            If c1gList.Rows(c1gList.Row).IsNew Then Exit Sub
            If IsDBNull(c1gList(c1gList.Row, ID_Table)) Then Exit Sub
            If Fx.ThongBao("Bạn chắc chắn muốn xóa dòng này ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> DialogResult.Yes Then Exit Sub
            ' The grid row is removed only if the delete reports at least one row affected.
            If mDanhmuc.Delete(c1gList(c1gList.Row, ID_Table)) <= 0 Then Exit Sub
            c1gList.RemoveItem(c1gList.Row)
            ' AcceptChanges stops the removed row from being sent again as a pending deletion on
            ' the next Save.
            dt.AcceptChanges()
            Fx.C1Grid_OnSelect(c1gList, False, -1, -1, True)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows or hides the grid's filter row to match the checkbox.
    ''' </summary>
    Private Sub chkLocNhanh_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLocNhanh.CheckedChanged
        c1gList.FilterRow = chkLocNhanh.Checked
    End Sub

End Class
