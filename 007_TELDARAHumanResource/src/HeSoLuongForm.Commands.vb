' Runs a grid-and-form editor for HeSoLuong records. LoadGrid fills grdDetail from a bit1HeSoLuong
' object's list, the selected row is loaded into that same object and shown, and the add, edit,
' save, delete and cancel commands all work on that object. The shared Action field holds the
' mode: 21 (set by Add_Click) and 31 (set by Edit_Click) mark unsaved editing, and SetFormStatus,
' the shortcut keys, Cancel_Click and FormClosing all branch on those two values. Save_Click
' chooses Insert or Update from the record's ID, then rebuilds the grid.
Imports TELDARA.CoreLib

Partial Public Class HeSoLuongForm
    Inherits FormBase16


    Private dtHeSoLuong As DataTable
    ''' <summary>
    ''' This is the record being shown or edited; LoadGrid replaces it with a new instance, so any
    ''' row data must be loaded again afterwards.
    ''' </summary>
    Private HeSoLuong As bit1HeSoLuong
    Private TKNS As New ThongKeNhanSu
    ''' <summary>
    ''' LoadGrid sets this to False while it refills the grid and back to True when it is done.
    ''' </summary>
    Private IsNotFunction As Boolean

    ''' <summary>
    ''' Action and ShowData are set first, so the displayed record and the button states match the
    ''' new mode.
    ''' </summary>
    Private Sub SetFormStatus(ByVal act As Integer)
        Action = act
        ShowData()
        ' While editing, only Save and Cancel stay usable, which also blocks the shortcut keys for
        ' Add, Edit and Delete.
        If Action = 21 Or Action = 31 Then
            EnableControls(False, btnAdd, btnEdit, btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            EnableControls(True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Else
            ErrProvider.Clear()
            EnableControls(True, btnAdd, btnEdit, btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            EnableControls(False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Sub HeSoLuongForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        SetupC1FlexGrid(grdDetail)
        LoadGrid()
        Call Load_Combo()
        If grdDetail.DataSource Is Nothing Then Exit Sub
        ' This skips loading when the current row is a fixed header row, for example when the list
        ' is empty.
        If grdDetail.Row < grdDetail.Rows.Fixed Then Exit Sub
        HeSoLuong.LoadFromRow(grdDetail.Rows(grdDetail.Row))
        ShowData()
    End Sub

    Public Sub Load_Combo()
        TKNS.LoadCbo(cmbNgach, "THNS_HSL_NHOMHSL_GET_UNITED", "MaNhomHSL", "TenNhomHSL", "", -1)
        TKNS.LoadCbo(cmbID_BAC_LUONG, "THNS_LOAIHESOLUONG_GET_UNITED", "MaLoaiHSL", "TenLoaiHSL", "", -1)
    End Sub

    Private Sub LoadGrid()
        IsNotFunction = False
        HeSoLuong = New bit1HeSoLuong
        ' DTNGACHLUONG is given the same new instance as HeSoLuong.
        DTNGACHLUONG = HeSoLuong
        dtHeSoLuong = HeSoLuong.List
        FillDataToGrid(grdDetail, dtHeSoLuong)
        ' Column widths are sized to the freshly filled data.
        InitC1FlexGrid(grdDetail, Nothing, AutoSizeModeEnum.ColWidth)
        Action = 12
        IsNotFunction = True
    End Sub

    Private Sub KeyBoardControl(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Not ErrProvider Is Nothing Then ErrProvider.Clear()

        ' Each shortcut first checks that its button is visible and enabled, so shortcuts follow
        ' the button states set by SetFormStatus.
        If e.KeyCode = Keys.F12 Then
            If btnSave.Visible AndAlso btnSave.Enabled Then
                Call Save_Click(btnSave, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            If btnEdit.Visible AndAlso btnEdit.Enabled Then
                Call Edit_Click(btnEdit, e)
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If btnAdd.Visible AndAlso btnAdd.Enabled Then
                Call Add_Click(btnAdd, e)
            End If
        ElseIf e.KeyCode = Keys.F8 AndAlso e.Control Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then
                Call Delete_click(btnDelete, e)
            End If
        ElseIf e.KeyCode = Keys.F10 Then
            ShowMessage("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F1 Then
            ShowMessage("", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape cancels the edit while editing; otherwise it closes the form.
            If Action = 21 Or Action = 31 Then
                If btnCancel.Visible AndAlso btnCancel.Enabled Then
                    Call Cancel_Click(btnCancel, e)
                End If
            Else
                If btnClose.Visible AndAlso btnClose.Enabled Then
                    Call Exit_Click(btnClose, e)
                End If
            End If
        Else
            Handled_EscapeControl(CType(sender, Form), e)
        End If
    End Sub


    '---GENERATE_FORMCLOSING_START
    Private Sub HeSoLuongForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '---GENERATE_FORMCLOSING_END
        If Action = 21 Or Action = 31 Then
            ' The default button is No, so pressing Enter by mistake keeps the form open and the
            ' edits are not lost.
            If ShowMessageBox(MsgUnsavedData(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub HeSoLuongForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Not ExcelReportControl Is Nothing Then
            ExcelReportControl.Dispose()
        End If
    End Sub

    '----Command chuc nang---'
    Private Sub Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Action = 21
        ' Clearing the record lets Save_Click treat it as new when its ID is 0.
        HeSoLuong.Clear()
        cmbNgach.SelectedIndex = -1
        cmbNgach.SelectedIndex = -1
        cmbID_BAC_LUONG.SelectedIndex = -1
        cmbID_BAC_LUONG.SelectedIndex = -1
        SetFormStatus(Action)
    End Sub

    Private Sub Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' The current record stays loaded, so Save_Click takes the Update path when its ID is
        ' nonzero.
        Action = 31
        SetFormStatus(Action)
    End Sub

    Private Sub Delete_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If grdDetail.Rows.Count > grdDetail.Rows.Fixed Then
            ' A delete is only offered when both the group and type codes of the loaded record are
            ' positive.
            If HeSoLuong.MaNhomHSL > 0 And HeSoLuong.MaLoaiHSL > 0 Then
                If ShowMessageBox("", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
                    ' The grid row is removed only when Delete returns a nonzero count.
                    If HeSoLuong.Delete(HeSoLuong.ID) <> 0 Then
                        Action = 0
                        SetFormStatus(Action)
                        grdDetail.RemoveItem(grdDetail.Row)
                        If Not ExcelReportControl Is Nothing Then
                            ExcelReportControl.IsChanged = True
                        End If
                    End If
                End If
            End If
        End If
        ' This reset runs on every path, including a declined confirmation or a failed delete.
        Action = 0
        SetFormStatus(Action)
    End Sub

    Private Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim dem As Integer = 0
        SyncData()
        If ValidateData() Then
            ' An ID of 0 goes through Insert. The new grid row is filled from the record, but
            ' LoadGrid later rebuilds the whole grid.
            If HeSoLuong.ID = 0 Then
                dem = dem + HeSoLuong.Insert()
                grdDetail.Rows.Add()
                SetRowData(grdDetail.Rows(grdDetail.Rows.Count - 1), HeSoLuong)
                grdDetail.AutoSizeCols()
            Else
                dem = dem + HeSoLuong.Update()
                grdDetail.AutoSizeCols()
            End If

            ' dem holds the count returned by Insert or Update; a result of 0 leaves the form in
            ' its editing mode.
            If dem > 0 Then
                ShowMessage("Số bản ghi trước đó là: " & dem & "", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                ' LoadGrid replaces HeSoLuong with a new instance, so the grid's current row
                ' is loaded into it before SetFormStatus calls ShowData: the form shows, edits
                ' and deletes that row (a copy without its key would be inserted again).
                LoadGrid()
                Action = 0
                HeSoLuong.LoadFromRow(grdDetail.Rows(grdDetail.Row))
                SetFormStatus(Action)
                If Not ExcelReportControl Is Nothing Then
                    ExcelReportControl.IsChanged = True
                End If
            End If
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnCancel.Click
        If Action = 21 Or Action = 31 Then
            If ShowMessageBox(MsgUnsavedData(), MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
                Action = 0
                ' The current row must lie between the fixed rows and the last row before it can
                ' be loaded back; otherwise the record is cleared.
                If grdDetail.Row >= grdDetail.Rows.Fixed And grdDetail.Row <= grdDetail.Rows.Count - 1 Then
                    HeSoLuong.LoadFromRow(grdDetail.Rows(grdDetail.Row))
                    ShowData()
                Else
                    HeSoLuong.Clear()
                End If
                SetFormStatus(Action)
            End If
        End If
    End Sub

    Private Sub Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing goes through FormClosing, so unsaved edits still trigger its prompt.
        Me.Close()
    End Sub
End Class
