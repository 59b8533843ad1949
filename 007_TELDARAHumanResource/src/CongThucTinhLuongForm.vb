' Drives a maintenance screen for bit1CongThucTinhLuong records: a C1FlexGrid lists the rows, and
' text boxes show the selected row. _Action holds the mode: 0 is view, 21 is new and 31 is edit.
' Every data move goes through the shared _oCongThuc object. ImportFromC1R and InitControl copy
' grid row to object to controls. GetDataFromControl, ValidForm, Insert or Update and ExportToC1R
' send edits back. SetFormMode runs after each change of _Action and switches buttons and
' editability.
#Region "Imports..."
Imports TELDARA.CoreLib
Imports C1.Win.C1FlexGrid
#End Region

Public Class CongThucTinhLuongForm

#Region "Declare..."
    ''' <summary>
    ''' Mode code. The handlers treat 21 and 31 as editing and anything else as viewing.
    ''' </summary>
    Dim _Action As Integer
    ''' <summary>
    ''' Stays False while Form_Shown binds the grid, so grid row-change events fired during loading
    ''' are ignored. Delete is also refused until loading ends.
    ''' </summary>
    Dim _FormDirty As Boolean = False
    ''' <summary>
    ''' Single working record shared by every method. It always holds what the controls last showed
    ''' or are about to save.
    ''' </summary>
    Dim _oCongThuc As New bit1CongThucTinhLuong
    Dim dtCongThuc As New DataTable
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "      ***  Methods...     ***"

#Region "SetFormMode..."

    ''' <summary>
    ''' Reloads every control from _oCongThuc first, so anything typed but not yet saved is
    ''' overwritten. In edit modes the grid is disabled so the selected row cannot change under the
    ''' edit; txtMa_CT stays disabled in both modes.
    ''' </summary>
    Private Sub SetFormMode(ByVal pAction As Integer)
        ActionState = pAction
        InitControl()
        c1gThamSo_CongThuc.AllowEditing = False
        If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
            SetControlsVisible(False, btnEdit, btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(True, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtTEN_CT.Enabled = True
            txtCong_Thuc.ReadOnly = False
            txtDIEN_GIAI.Enabled = True
            txtMa_CT.Enabled = False
            chkREAD_ONLY.Enabled = True
            txtMa_CT.Focus()
            c1gThamSo_CongThuc.Enabled = False
        Else
            ErrorProvider1.Clear()
            SetControlsVisible(True, btnEdit, btnDelete, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(False, btnSave, btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtTEN_CT.Enabled = False
            txtCong_Thuc.ReadOnly = True
            txtDIEN_GIAI.Enabled = False
            txtMa_CT.Enabled = False
            chkREAD_ONLY.Enabled = False
            c1gThamSo_CongThuc.Enabled = True
        End If
    End Sub

#End Region

#Region "InitControl"

    Private Sub InitControl()
        txtMa_CT.Text = _oCongThuc.MA_CT
        txtTEN_CT.Text = _oCongThuc.TEN_CT
        txtCong_Thuc.Text = _oCongThuc.CONG_THUC
        txtDIEN_GIAI.Text = _oCongThuc.DIEN_GIAI
        chkREAD_ONLY.Checked = _oCongThuc.READ_ONLY
    End Sub
#End Region

#Region "GetDataFromControl"

    ''' <summary>
    ''' Copies the controls into _oCongThuc before validation. Note that TEN_CT is tested against
    ''' txtMa_CT, so it becomes "" whenever txtMa_CT is empty.
    ''' </summary>
    Private Sub GetDataFromControl()
        _oCongThuc.MA_CT = CStr(IIf(txtMa_CT.Text = "", "", txtMa_CT.Text))
        _oCongThuc.TEN_CT = CStr(IIf(txtMa_CT.Text = "", "", txtTEN_CT.Text))
        _oCongThuc.CONG_THUC = CStr(IIf(txtCong_Thuc.Text = "", "", txtCong_Thuc.Text))
        _oCongThuc.DIEN_GIAI = CStr(IIf(txtDIEN_GIAI.Text = "", "", txtDIEN_GIAI.Text))
        _oCongThuc.READ_ONLY = CBool(IIf(Not chkREAD_ONLY.Checked, False, chkREAD_ONLY.Checked))
    End Sub
#End Region

#Region "ValidForm"

    ''' <summary>
    ''' Counts invalid fields in i and remembers the first failing control in the order txtMa_CT,
    ''' txtTEN_CT, txtCong_Thuc. Only txtMa_CT problems add text to strError. So when only the name
    ''' or expression is empty, no message box appears; only the ErrorProvider marks and the focus
    ''' show the failure.
    ''' </summary>
    Private Function ValidForm() As Boolean
        Dim i As Integer = 0
        Dim strError As String = ""
        Dim ctrlFocus As Object = Nothing

        If txtMa_CT.Text = "" Then
            i = i + 1
            ErrorProvider1.SetError(txtMa_CT, "Không được để trống!")
            If ctrlFocus Is Nothing Then ctrlFocus = txtMa_CT
            strError = strError & "Chưa nhập mã công thức. "
        ElseIf _oCongThuc.Exist_MACT(txtMa_CT.Text, _oCongThuc.ID_CT) Then
            If _Action = 21 Then
                i = i + 1
                Fx.SetErrPro(txtMa_CT, ErrorProvider1, "Mã công thức đã tồn tại!", ErrorIconAlignment.MiddleLeft)
                strError = strError & "Mã công thức đã tồn tại. "
                If ctrlFocus Is Nothing Then ctrlFocus = txtMa_CT
            ElseIf _Action = 31 Then
                ' In edit mode the duplicate is reported only when the object's MA_CT equals the
                ' typed text. GetDataFromControl has already copied that text in btnSave_Click.
                If _oCongThuc.MA_CT = txtMa_CT.Text Then
                    i = i + 1
                    Fx.SetErrPro(txtMa_CT, ErrorProvider1, "Mã công thức đã tồn tại!", ErrorIconAlignment.MiddleLeft)
                    strError = strError & "Mã công thức đã tồn tại. "
                    If ctrlFocus Is Nothing Then ctrlFocus = txtMa_CT
                End If
            End If
        End If

        If txtTEN_CT.Text = "" Then
            i = i + 1
            ErrorProvider1.SetError(txtTEN_CT, "Không được để trống!")
            If ctrlFocus Is Nothing Then ctrlFocus = txtTEN_CT
        Else
            _oCongThuc.TEN_CT = txtTEN_CT.Text
        End If

        If txtCong_Thuc.Text = "" Then
            i = i + 1
            ErrorProvider1.SetError(txtCong_Thuc, "Không được để trống!")
            If ctrlFocus Is Nothing Then ctrlFocus = txtCong_Thuc
        Else
            _oCongThuc.CONG_THUC = txtCong_Thuc.Text
        End If

        If i > 0 Then
            If strError <> "" Then
                Fx.ThongBao("Dữ liệu không hợp lệ: " & strError, MessageBoxButtons.OK, MessageBoxIcon.Hand, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
            If ctrlFocus IsNot Nothing Then
                ctrlFocus.Focus()
            End If
            Return False
        End If
        Return True
    End Function
#End Region

#End Region

#Region "*** Events... ***"

    ''' <summary>
    ''' Loads the table and selects the current row at the first non-fixed column plus one. It then
    ''' pulls that row into the object and the controls. BackupCaption and RestoreCaption bracket
    ''' the DataSource assignment, and columns are auto-sized over all cells.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        SetPermission(Me, btnEdit, btnDelete, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        _FormDirty = False
        _Action = 0
        SetFormMode(_Action)
        dtCongThuc = _oCongThuc.LoadTable()
        c1gThamSo_CongThuc.BackupCaption()
        c1gThamSo_CongThuc.DataSource = dtCongThuc
        ' True only when at least one data row exists. For example, Fixed = 1 and Count = 1 gives
        ' 0 >= 1, which is false, so the controls keep the empty object's values.
        If c1gThamSo_CongThuc.Rows.Count - 1 >= c1gThamSo_CongThuc.Rows.Fixed Then
            c1gThamSo_CongThuc.Select(c1gThamSo_CongThuc.Row, c1gThamSo_CongThuc.Cols.Fixed + 1)
            _oCongThuc.ImportFromC1R(c1gThamSo_CongThuc.Row, c1gThamSo_CongThuc)
            InitControl()
        End If
        c1gThamSo_CongThuc.RestoreCaption(Nothing, AutoSizeModeEnum.AllCells)
        _FormDirty = True
    End Sub

    ''' <summary>
    ''' Clears error marks on every key, then maps F12, F3, Ctrl+F8 and Escape to the matching
    ''' buttons. Each shortcut is honoured only when its button is both visible and enabled, so the
    ''' shortcuts follow the mode and permissions. Unhandled keys go to HandleNextTAB.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If ErrorProvider1 IsNot Nothing Then
            ErrorProvider1.Clear()
        End If
        If e.KeyCode = Keys.F12 Then
            If btnSave.Visible AndAlso btnSave.Enabled Then
                btnSave_Click(btnSave, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            If btnEdit.Visible AndAlso btnEdit.Enabled Then
                btnEdit_Click(btnEdit, e)
            End If
        ElseIf e.KeyCode = Keys.F8 AndAlso e.Control Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then
                btnDelete_Click(btnDelete, e)
            End If
        ElseIf e.KeyCode = Keys.F10 Then
            Fx.Alert("Phím tắt này không được hỗ trợ!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F1 Then
            Fx.Alert("Chức năng trợ giúp đang được cập nhật!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape cancels an edit in progress and otherwise closes the form.
            If _Action = 21 Or _Action = 31 Then
                If btnCancel.Visible AndAlso btnCancel.Enabled Then
                    btnCancel_Click(btnCancel, e)
                End If
            Else
                If btnClose.Visible AndAlso btnClose.Enabled Then
                    btnClose_Click(btnClose, e)
                End If
            End If
        Else
            Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation only while in mode 21 or 31. Answering No keeps the form open.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If _Action = 21 Or _Action = 31 Then
            If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    ''' <summary>
    ''' SetFormMode reloads the controls from _oCongThuc, so edit mode starts from the last imported
    ''' row.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        txtTEN_CT.Focus()
        _Action = 31
        SetFormMode(_Action)
    End Sub

    ''' <summary>
    ''' The row is not removed. A reset object carrying only the row's ID_CT is written through
    ''' Update inside a transaction. The grid row stays in place with DATA_SELECT, READ_ONLY and
    ''' CONG_THUC blanked to match.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Not _FormDirty Then Exit Sub
        If c1gThamSo_CongThuc.Rows.Count <= c1gThamSo_CongThuc.Rows.Fixed Then Exit Sub
        Try
            If Fx.ThongBao(CStr("Bạn có chắc muốn xoá công thức " & c1gThamSo_CongThuc(c1gThamSo_CongThuc.Row, "TEN_CT") & " không?"), _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Xác nhận", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                Db.BeginTransaction()
                _oCongThuc.ResetValue()
                _oCongThuc.ID_CT = CInt(c1gThamSo_CongThuc(c1gThamSo_CongThuc.Row, "ID_CT"))
                _oCongThuc.Update()
                Db.Commit(False)
                c1gThamSo_CongThuc(c1gThamSo_CongThuc.Row, "DATA_SELECT") = 0
                c1gThamSo_CongThuc(c1gThamSo_CongThuc.Row, "READ_ONLY") = 0
                c1gThamSo_CongThuc(c1gThamSo_CongThuc.Row, "CONG_THUC") = ""
                Fx.Alert("Đã xoá công thức!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                _Action = 0
                SetFormMode(_Action)
            End If
        Catch ex As Exception
            Db.RollBack(False)
            LogHelper.SaveToFile(App.Message_Error & ex.Message, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Update or Insert is chosen by whether ID_CT already exists, not by _Action. A result of 0 or
    ''' less leaves the form in its edit mode with the typed values intact.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim iResult As Integer = 0
        GetDataFromControl()
        If Not ValidForm() Then Exit Sub
        If _oCongThuc.Exist(_oCongThuc.ID_CT) Then
            iResult = iResult + _oCongThuc.Update()
        Else
            iResult = iResult + _oCongThuc.Insert()
        End If
        If iResult <= 0 Then Exit Sub
        If _Action = 21 Then
            ' In new mode a grid row is added only when the grid already holds data rows. The
            ' record is then exported to the current Row index.
            If c1gThamSo_CongThuc.Rows.Count > c1gThamSo_CongThuc.Rows.Fixed Then
                c1gThamSo_CongThuc.Rows.Add()
                _oCongThuc.ExportToC1R(c1gThamSo_CongThuc.Row, c1gThamSo_CongThuc)
            End If
        Else
            _oCongThuc.ExportToC1R(c1gThamSo_CongThuc.Row, c1gThamSo_CongThuc)
        End If
        Fx.Alert("Đã cập nhật " & CStr(iResult) & " dòng dữ liệu!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
        _Action = 0
        SetFormMode(_Action)
        ' Flags the owner form to reload so its copy of the data picks up the change.
        If Me.Owner IsNot Nothing Then
            Fx.SetReloadState(Me.Owner, True)
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, returns to view mode and re-imports the grid's current row. This
    ''' discards values that SetFormMode alone would restore from a possibly modified _oCongThuc.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If Not (_Action = 21 Or _Action = 31) Then Exit Sub
        If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub
        _Action = 0
        SetFormMode(_Action)
        If c1gThamSo_CongThuc.Rows.Count <= c1gThamSo_CongThuc.Rows.Fixed Then Exit Sub
        _oCongThuc.ImportFromC1R(c1gThamSo_CongThuc.Row, c1gThamSo_CongThuc)
        InitControl()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub ShowNoPermission(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Fx.ThongBao(App.Message_NoPermition, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' Re-imports only when the top row actually changes, so moving between columns in one row
    ''' keeps the controls as they are. It is skipped during loading and in edit modes so unsaved
    ''' input is not replaced.
    ''' </summary>
    Private Sub c1gThamSo_CongThuc_AfterRowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles c1gThamSo_CongThuc.AfterRowColChange
        If Not _FormDirty Then Exit Sub
        If _Action = 21 Or _Action = 31 Then Exit Sub
        If e.NewRange.TopRow = e.OldRange.TopRow Then Exit Sub
        _oCongThuc.ImportFromC1R(c1gThamSo_CongThuc.Row, c1gThamSo_CongThuc)
        InitControl()
    End Sub

    ''' <summary>
    ''' Warns and refocuses when the field is left empty in mode 21. e.Cancel is not set, so
    ''' validation itself is not blocked.
    ''' </summary>
    Private Sub txtCong_Thuc_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCong_Thuc.Validating
        If _Action = 21 Then
            If txtCong_Thuc.Text = "" Then
                Fx.Alert("Chưa nhập công thức!", 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft)
                txtCong_Thuc.Focus()
            End If
        End If
    End Sub

#End Region

End Class
