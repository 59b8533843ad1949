' Maintains VAT groups in one form. A list view shows the groups loaded by m_NhomVAT.LoadTable,
' and the text boxes, rate box and sales checkbox show the single group held in m_NhomVAT.
' Selecting a row imports it into m_NhomVAT, showNhomVAT copies it to the controls, and
' TranformToObj copies the controls back before Insert or Update. The inherited ActionState
' switches between browsing and editing, and setFormState applies that state to the buttons, the
' read-only flags and the list. After a save or delete the table is reloaded, the list is refilled
' and the owner form is flagged to reload.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Public Class NhomVATForm
    Inherits FormBase16
    ''' <summary>
    ''' Cleared while the list is being refilled and set again once filling is done.
    ''' </summary>
    Private fLoaded As Boolean = False
    Private m_NhomVAT As New NhomVATClass
    ''' <summary>
    ''' Data column names used to build the list columns; the ID name is also used to read the saved
    ''' group's row back out of the list.
    ''' </summary>
    Private m_ID_DM As String = "ID_NHOM_VAT"
    Private m_MA_DM As String = "MA_NHOM_VAT"
    Private m_TEN_DM As String = "TEN_NHOM_VAT"
    ''' <summary>
    ''' Column name of the sales flag, shown as the fourth list column under the caption in
    ''' fLOAI_Cap.
    ''' </summary>
    Dim fLOAI_VAT As String = "IsBANRA"
    Private m_CAPTION_MA As String = "Mã nhóm VAT"
    Private m_CAPTION_TEN As String = "Tên nhóm VAT"
    Dim fLOAI_Cap As String = "Loại VAT"
    ''' <summary>
    ''' Latest table returned by LoadTable, replaced after each save and delete; its row count
    ''' decides whether the list is enabled and whether delete does anything.
    ''' </summary>
    Private fdtData As DataTable
    ''' <summary>
    ''' Position of the focused list item, or -1 when the list is empty; after a save it holds the
    ''' position of the saved group's row.
    ''' </summary>
    Private fIndex As Integer = 0
    ''' <summary>
    ''' New and update hide the navigation buttons, unlock the code and name boxes and disable the
    ''' list, so a selection change cannot import another row over the record being edited; any
    ''' other value restores browsing and clears validation marks.
    ''' </summary>
    Private Sub setFormState(ByVal action As Integer)
        ActionState = action
        If (ActionState = EActionState.actionStateNew) Or (ActionState = EActionState.actionStateUpdate) Then
            SetControlsVisible(False, btnAdd, btnEdit, btnDelete, btnPrint)
            SetControlsVisible(True, btnSave, btnCancel)
            txtMA_NHOM_VAT.ReadOnly = False
            txtTEN_NHOM_VAT.ReadOnly = False
            txtMA_NHOM_VAT.Focus()
            lsvNhomVAT.Enabled = False
            chkIsBANRA.Enabled = True
        Else
            ErrorProvider1.Clear()
            SetControlsVisible(True, btnAdd, btnEdit, btnDelete, btnPrint)
            SetControlsVisible(False, btnSave, btnCancel)
            txtMA_NHOM_VAT.ReadOnly = True
            txtTEN_NHOM_VAT.ReadOnly = True
            lsvNhomVAT.Enabled = True
            chkIsBANRA.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Also used to discard unsaved edits, because the held object is written from the controls
    ''' only in TranformToObj.
    ''' </summary>
    Public Sub showNhomVAT()
        txtMA_NHOM_VAT.Text = m_NhomVAT.MA_NHOM_VAT
        txtTEN_NHOM_VAT.Text = m_NhomVAT.TEN_NHOM_VAT
        numTY_LE.Value = m_NhomVAT.TY_LE
        chkIsBANRA.Checked = m_NhomVAT.IsBANRA
    End Sub

    ''' <summary>
    ''' Each shortcut goes through the matching button's Visible and Enabled check, so a key only
    ''' works in the states where setFormState shows that button.
    ''' </summary>
    Private Sub frmForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Hiển thị thông điệp trợ Giúp
        If ErrorProvider1 IsNot Nothing Then ErrorProvider1.Clear()
        If e.KeyCode = Keys.F1 Then
            ActionHelp()
            Return
        ElseIf e.KeyCode = Keys.F3 Then
            'F3: Chọn chức năng sửa dữ liệu hiện tại
            If btnEdit.Visible AndAlso btnEdit.Enabled Then btnEdit_Click(btnEdit, e)
            Return
        ElseIf e.KeyCode = Keys.F4 Then
            'F4: Chọn chức năng thêm mới
            If btnAdd.Visible AndAlso btnAdd.Enabled Then btnAdd_Click(btnAdd, e)
            Return
        ElseIf (e.KeyCode = Keys.F8) AndAlso (e.Control = True) Then
            'Ctrl-F8: Chọn chức năng xóa dữ liệu
            If btnDelete.Visible AndAlso btnDelete.Enabled Then btnDelete_Click(btnDelete, e)
            Return
        ElseIf e.KeyCode = Keys.F10 Then
            'F10: Chọn chức năng tùy chọn
            Return
        ElseIf e.KeyCode = Keys.F12 Then
            'F12: chọn chứng năng lưu dữ liệu
            If btnSave.Visible AndAlso btnSave.Enabled Then btnSave_Click(btnSave, e)
            Return
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape cancels a pending edit; otherwise it closes the form.
            If (ActionState = EActionState.actionStateNew) Or (ActionState = EActionState.actionStateUpdate) Then
                If btnCancel.Visible AndAlso btnCancel.Enabled Then btnCancel_Click(btnCancel, e)
            Else
                If btnClose.Visible AndAlso btnClose.Enabled Then btnClose_Click(btnClose, e)
            End If
            Return
        Else
            Fx.HandleNextTAB(DirectCast(sender, Form), e)
        End If
    End Sub

    Private Sub frmForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'Kiểm tra xem tình trạng DataForm có đang thay đổi dữ liệu mà không ghi lại không?
        If (ActionState = EActionState.actionStateNew) Or (ActionState = EActionState.actionStateUpdate) Then
            ' Any answer but Yes cancels the close and keeps the pending edit.
            If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
                Return
            End If
        End If
    End Sub

    Private Sub frmForm_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Owner IsNot Nothing Then Owner.Activate()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        'Thêm mới dữ liệu
        m_NhomVAT.ResetValue()
        showNhomVAT()
        ActionState = EActionState.actionStateNew
        setFormState(ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        'Bắt đầu sửa dữ liệu
        If m_NhomVAT.ID_NHOM_VAT = 0 Then Exit Sub
        showNhomVAT()
        ActionState = EActionState.actionStateUpdate
        setFormState(ActionState)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        'Xóa dữ liệu Nhóm VAT
        If fdtData.Rows.Count > 0 Then
            If m_NhomVAT.ID_NHOM_VAT > 0 Then
                ' A group that appears in bit2PSVAT under ID_NHOM_VAT cannot be deleted; the user
                ' is told and nothing changes.
                If Db.Exist("bit2PSVAT", "ID_NHOM_VAT", m_NhomVAT.ID_NHOM_VAT) = True Then
                    Fx.ThongBao("Xin lỗi, Không thể xóa danh mục đã tồn tại phát sinh trên hệ thống.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Fx.ThongBao("Quý vị có muốn xoá nhóm VAT: ''" & m_NhomVAT.TEN_NHOM_VAT & "'' không?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                    m_NhomVAT.Delete(m_NhomVAT.ID_NHOM_VAT)
                    m_NhomVAT.ResetValue()
                    showNhomVAT()
                    ' After deleting, the table is reloaded and the list refilled; an empty result
                    ' disables the list.
                    fdtData = m_NhomVAT.LoadTable()
                    lsvNhomVAT.Items.Clear()
                    ActionState = 0
                    If fdtData.Rows.Count > 0 Then
                        fLoaded = False
                        lsvNhomVAT.Fill(fdtData)
                        fLoaded = True

                    Else
                        lsvNhomVAT.Enabled = False
                    End If
                End If
                ' Runs whether or not the user confirmed, so a No answer also leaves the form
                ' browsing and the owner flagged.
                setFormState(ActionState)
                If Owner IsNot Nothing Then Fx.SetReloadState(Owner)
                ActionState = 0
                setFormState(ActionState)
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Lưu dữ liệu nhóm VAT
        Dim ids As Integer = 0
        ' An empty code stops the save before anything is copied into the object.
        If txtMA_NHOM_VAT.Text = "" Then
            Fx.ThongBao("Quý vị chưa nhập mã VAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtMA_NHOM_VAT.Focus()
            Exit Sub
        End If
        ' Copies code, name, rate and flag but not the ID, so an update keeps the ID imported from
        ' the selected row.
        TranformToObj(m_NhomVAT)
        If ActionState = EActionState.actionStateNew Then
            ' A new group's code must not exist yet.
            If (m_NhomVAT.Exist(m_NhomVAT.MA_NHOM_VAT)) Then
                Fx.ThongBao("Mã " & m_NhomVAT.MA_NHOM_VAT.ToString() & " đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtMA_NHOM_VAT.Select(0, txtMA_NHOM_VAT.Text.Length)
                Exit Sub
            Else
                m_NhomVAT.Insert()
            End If

        ElseIf ActionState = EActionState.actionStateUpdate Then

            ' For an update the duplicate check also receives the group's own ID.
            If (m_NhomVAT.Exist(m_NhomVAT.MA_NHOM_VAT, m_NhomVAT.ID_NHOM_VAT)) Then
                Fx.ThongBao("Mã " & m_NhomVAT.MA_NHOM_VAT.ToString() & " đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtMA_NHOM_VAT.Select(0, txtMA_NHOM_VAT.Text.Length)
                Exit Sub
            Else
                m_NhomVAT.Update()
            End If

        End If
        ' The list is rebuilt from a fresh table after either path.
        lsvNhomVAT.Items.Clear()
        fdtData = m_NhomVAT.LoadTable()
        fLoaded = False
        lsvNhomVAT.Fill(fdtData)
        fLoaded = True
        ActionState = 0
        ' Looks for the reloaded row whose ID column equals the held ID; if the saved group is the
        ' third row, fIndex becomes 2, and if no row matches, fIndex keeps its earlier value.
        For i = 0 To lsvNhomVAT.Items.Count - 1
            If CType(lsvNhomVAT.Items(i), ListViewItemEx).RowInfo(m_ID_DM) = m_NhomVAT.ID_NHOM_VAT Then
                fIndex = i
                Exit For
            End If
        Next
        setFormState(ActionState)
        ' Sets the owner's ReLoad property to True by name; the name comes from the lambda, so it
        ' tracks the property.
        If Owner IsNot Nothing Then Owner.SetValue(PropertyHelper.GetName(Of FormBase, Boolean)(Function(t) t.ReLoad), True)
        If ids > 0 Then
            Fx.Alert("Dữ liệu đã được cập nhật! (" & ids & ")")
            ActionState = 0
            setFormState(ActionState)
            If Owner IsNot Nothing Then Fx.SetReloadState(Owner)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Bỏ qua thao tác hiện tại
        If (ActionState = EActionState.actionStateNew) Or (ActionState = EActionState.actionStateUpdate) Then
            If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        ' With no focused item the held object is simply shown again, which drops the typed
        ' changes because the controls were never copied back.
        If lsvNhomVAT.FocusedItem Is Nothing Then
            showNhomVAT()
            setFormState(0)
            Exit Sub
        End If
        ' Otherwise the focused row is imported again, replacing whatever m_NhomVAT held.
        fIndex = lsvNhomVAT.FocusedItem.Index
        If fIndex >= 0 Then
            m_NhomVAT.ImportFromDR(lsvNhomVAT.SelectedRow)
            showNhomVAT()
        End If
        setFormState(0)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'Đóng cửa sổ
        Me.Close()
    End Sub
    Private Sub TranformToObj(ByRef mfOBJ As NhomVATClass)
        'Ghi dữ liệu từ giao diện sang đối tượng nhóm VAT
        mfOBJ.MA_NHOM_VAT = txtMA_NHOM_VAT.Text
        mfOBJ.TEN_NHOM_VAT = txtTEN_NHOM_VAT.Text
        mfOBJ.TY_LE = numTY_LE.Value
        mfOBJ.IsBANRA = chkIsBANRA.Checked
    End Sub

    Private Sub frmNhomVAT_Load(sender As Object, e As EventArgs) Handles Me.Shown
        ' Each entry joins a data column name and its header caption with a semicolon.
        lsvNhomVAT.DataColumns = {m_MA_DM & ";" & m_CAPTION_MA,
                                   m_TEN_DM & ";" & m_CAPTION_TEN,
                                   "TY_LE" & ";" & "Thuế suất",
                                  fLOAI_VAT & ";" & fLOAI_Cap}
        fdtData = m_NhomVAT.LoadTable
        ActionState = 0
        ' With rows, the list takes focus and its first item is selected; with none, the list
        ' stays disabled so no selection can load a group.
        If fdtData.Rows.Count > 0 Then
            lsvNhomVAT.Fill(fdtData)
            lsvNhomVAT.Select()
            lsvNhomVAT.Items(0).Selected = True
        Else
            lsvNhomVAT.Enabled = False
        End If
        fLoaded = True
        ' Browsing state is applied last, after the list has been filled.
        setFormState(ActionState)
    End Sub

    Private Sub lsvbit1NhomVAT_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvNhomVAT.SelectedIndexChanged
        ' An empty list marks fIndex as -1, and a change with no focused item is ignored, leaving
        ' the held group as it was.
        If lsvNhomVAT.Items.Count <= 0 Then
            fIndex = -1
            Return
        End If
        If lsvNhomVAT.FocusedItem Is Nothing Then Exit Sub
        fIndex = lsvNhomVAT.FocusedItem.Index
        If fIndex >= 0 Then
            m_NhomVAT.ImportFromDR(lsvNhomVAT.SelectedRow)
            showNhomVAT()
        End If
        ' Reapplies the current state so button visibility and the read-only flags match it after
        ' a selection.
        setFormState(Me.ActionState)
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click

    End Sub
End Class
