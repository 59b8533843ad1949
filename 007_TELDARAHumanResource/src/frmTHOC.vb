' Maintains a list of code and name records through a bit1TrDoTinHoc object, with a list view for
' browsing and two text boxes for editing. Rows come from _OBJ.LoadTable into bm_Table and are
' shown with lsvList.Fill. Picking a row copies it into _OBJ and the text boxes. UpdateFormState
' is the single switch between browse and edit states: it sets button visibility, read-only flags
' and the selected row, and does nothing until the Shown handler sets m_blnLoad. Save and delete
' write through _OBJ, reload the table, refill the list and call UpdateFormState again.
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Partial Public Class frmTHOC : Inherits FormBase16
#Region "Các biến dùng chung"
    ''' <summary>
    ''' Holds the record being worked on. It is replaced by a fresh instance on Add, refilled from
    ''' the selected list row in UpdateFormState, and filled from the text boxes before saving;
    ''' delete uses its ID_THOC.
    ''' </summary>
    Private _OBJ As bit1TrDoTinHoc = New bit1TrDoTinHoc
#End Region

#Region "Các biến dùng để lưu trạng thái"
    'Tên bảng trong CSDL (Cần thay đổi tên bảng thích hợp với từng Form cụ thể)
    Private CLTN_TABLE_NAME As String = "bit1TrDoTinHoc"
    Private CLNG_LANG_CODE As String = ""
    Private CLS_TABLE_NAME As String = ""
    ''' <summary>
    ''' These two column names, combined with CLS_TABLE_NAME, become the list view's two data
    ''' columns in the Shown handler.
    ''' </summary>
    Private CLS_CODE_NAME As String = "MA_THOC"
    Private CLS_LIST_NAME As String = "TEN_THOC"
    Private CLS_DELETE_MSG As String = ""
#End Region

#Region "Các biến dùng cho Form - Tự định nghĩa"
    Private bm_Table As DataTable
    ''' <summary>
    ''' Index of the focused list row, or -1 when the list is empty; UpdateFormState clamps it
    ''' before selecting.
    ''' </summary>
    Private CurrentRowIndex As Integer = 0
    ' Biến kiểm tra trạng thái Isload của Form
    Private m_blnLoad As Boolean
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' btnSave has no Handles clause, so its Click handler is attached here, once per form
        ' instance.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub

#Region "Khởi tạo Form"
    Private Sub frmTHOC_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The data columns must be set before Fill so the list knows which table columns to show.
        lsvList.DataColumns = New String() {CLS_TABLE_NAME & "" & CLS_CODE_NAME, CLS_TABLE_NAME & "" & CLS_LIST_NAME}
        bm_Table = _OBJ.LoadTable()
        Me.ActionState = 0
        If bm_Table.Rows.Count > 0 Then
            lsvList.Fill(bm_Table)
            lsvList.Select()
            ' Any selection event raised here reaches UpdateFormState while m_blnLoad is still
            ' False, so it returns early; the call at the end of this handler does the real setup
            ' with CurrentRowIndex 0.
            lsvList.Items(0).Selected = True
        Else
            lsvList.Enabled = False
        End If
        m_blnLoad = True
        UpdateFormState(Me.ActionState)
    End Sub

    Private Sub frmTHOC_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            ' Gives focus back to the form that opened this one.
            Me.Owner.Activate()
        End If
    End Sub
#End Region

#Region "Hàm tự tạo"
    ''' <summary>
    ''' Browse state (0) locks the text boxes and shows Add/Edit/Delete/Print; New and Update hide
    ''' those, show Save/Cancel, unlock the boxes and disable the list so the selection cannot
    ''' change mid-edit.
    ''' </summary>
    Private Sub UpdateFormState(ByVal e As Integer)
        If Not m_blnLoad Then Return
        Me.ActionState = e
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            SetControlsVisible(False _
                               , btnAdd _
                               , btnDelete _
                               , btnEdit _
                               , btnPrint _
                               , Nothing _
                               , Nothing _
                               , Nothing _
                               , Nothing _
                               , Nothing)
            SetControlsVisible(True _
                               , btnCancel _
                               , btnSave _
                               , Nothing _
                               , Nothing _
                               , Nothing _
                               , Nothing _
                               , Nothing _
                               , Nothing _
                               , Nothing)
            txtTEN_DM.ReadOnly = False
            txtMA_DM.ReadOnly = False
            txtMA_DM.Focus()
            lsvList.Enabled = False
        Else
            SetControlsVisible(True _
                               , btnAdd _
                               , btnDelete _
                               , btnEdit _
                               , btnPrint _
                               , Nothing _
                               , Nothing _
                               , Nothing _
                               , Nothing _
                               , Nothing)
            SetControlsVisible(False _
                               , btnCancel _
                               , btnSave _
                               , Nothing _
                               , Nothing _
                               , Nothing _
                               , Nothing _
                               , Nothing _
                               , Nothing _
                               , Nothing)
            txtMA_DM.ReadOnly = True
            txtTEN_DM.ReadOnly = True
            lsvList.Enabled = True
        End If

        If Me.ActionState = EActionState.actionStateNew Then
            ' A new instance carries no ID from the previous row, so Insert starts from blank
            ' fields; the early Return skips reloading the selected row into the cleared boxes.
            _OBJ = New bit1TrDoTinHoc
            txtMA_DM.Clear()
            txtTEN_DM.Clear()
            txtMA_DM.Focus()
            Return
        End If

        ' Clamping example: after a delete leaves 5 items with CurrentRowIndex 5, the index
        ' becomes 4; with 0 items it becomes -1 and nothing is selected.
        If lsvList.Items.Count <= 0 Then
            CurrentRowIndex = -1
        End If
        If CurrentRowIndex >= lsvList.Items.Count Then
            CurrentRowIndex = lsvList.Items.Count - 1
        End If
        If CurrentRowIndex >= 0 Then
            lsvList.Items(CurrentRowIndex).Selected = True
            lsvList.Items(CurrentRowIndex).Focused = True
            ' Re-reading the row here is what makes Cancel discard typed edits, because the text
            ' boxes are only copied into _OBJ when Save runs.
            _OBJ.GETfromDR(CType(lsvList.SelectedInfo, DataRow))
            txtMA_DM.Text = _OBJ.MA_THOC
            txtTEN_DM.Text = _OBJ.TEN_THOC
        End If

        If Me.ActionState = EActionState.actionStateUpdate Then
            txtMA_DM.Focus()
        Else
            lsvList.Focus()
        End If
    End Sub
#End Region

#Region "Thủ tục xử lý sự kiện Form"
    ''' <summary>
    ''' Only code and name are copied; the ID stays as it was in _OBJ, so Update targets the loaded
    ''' row and Insert uses the fresh instance.
    ''' </summary>
    Private Sub INPUTPROCESS(ByRef e As bit1TrDoTinHoc)
        e.MA_THOC = txtMA_DM.Text
        e.TEN_THOC = txtTEN_DM.Text
    End Sub
#End Region

#Region "Thủ tục xử lý sự kiện Menu"

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        ' Edit needs at least one loaded row to work on.
        If bm_Table.Rows.Count > 0 Then
            Me.ActionState = EActionState.actionStateUpdate
            UpdateFormState(Me.ActionState)
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        UpdateFormState(Me.ActionState)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        UpdateFormState(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If bm_Table.Rows.Count <= 0 Then
            Exit Sub
        End If
        ' A record without a positive ID has nothing to delete.
        If _OBJ.ID_THOC <= 0 Then
            Exit Sub
        End If
        ' The second button (No) is the default, so pressing Enter does not delete.
        Dim otc As DialogResult = ThongBao("[" & CLS_DELETE_MSG & "] " & _OBJ.TEN_THOC & "?", _
                                      MessageBoxButtons.YesNo, _
                                      MessageBoxIcon.Exclamation, _
                                      ContentAlignment.MiddleLeft, "", eDefaultButton.Button2)
        If (otc = Windows.Forms.DialogResult.Yes) Then
            _OBJ.Delete(_OBJ.ID_THOC)
            If Me.Owner IsNot Nothing Then
                SetReloadState(Me.Owner, True)
            End If
            bm_Table = _OBJ.LoadTable()
            lsvList.Items.Clear()
            Me.ActionState = 0
            If bm_Table.Rows.Count > 0 Then
                ' Selection events raised during Fill are muted by clearing m_blnLoad; the final
                ' UpdateFormState call below sets the state once the list is complete.
                m_blnLoad = False
                lsvList.Fill(bm_Table)
                m_blnLoad = True
            Else
                lsvList.Enabled = False
            End If
        End If
        ' Also runs when the user answers No, which simply re-shows the current row in browse
        ' state.
        UpdateFormState(Me.ActionState)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        INPUTPROCESS(_OBJ)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' A new code is checked against every existing code; on a duplicate the form stays
                ' in New state with focus on the code box.
                If _OBJ.Exist(_OBJ.MA_THOC) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = _OBJ.Insert()
            Case EActionState.actionStateUpdate
                ' Passing ID_THOC lets a record keep its own code without counting as a duplicate.
                If _OBJ.Exist(_OBJ.MA_THOC, _OBJ.ID_THOC) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = _OBJ.Update()
            Case Else
                Exit Sub
        End Select
        ' Zero or a negative result from Insert or Update leaves the form in edit state so the
        ' user can retry or cancel.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        bm_Table = _OBJ.LoadTable
        lsvList.Items.Clear()
        ' CurrentRowIndex is unchanged, so after the refill the row at the previous index is
        ' reselected, not necessarily the saved one.
        lsvList.Fill(bm_Table)
        lsvList.Enabled = True
        UpdateFormState(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


#End Region

#Region "Thủ tục xử lý sự kiện bàn phím"
    Private Sub frmTHOC_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Each shortcut fires only while its button is visible, so keys follow the same state
        ' rules as the buttons: F12 save, F10 close, Ctrl+F8 delete, F3 edit, F4 add.
        If e.KeyCode = System.Windows.Forms.Keys.F12 And btnSave.Visible Then
            btnSave_Click(btnSave, e)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F10 And btnClose.Visible Then
            btnClose_Click(btnClose, e)
        ElseIf e.Control And e.KeyCode = System.Windows.Forms.Keys.F8 And btnDelete.Visible Then
            btnDelete_Click(btnDelete, e)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F3 And btnEdit.Visible Then
            btnEdit_Click(btnEdit, e)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F4 And btnAdd.Visible Then
            btnAdd_Click(btnAdd, e)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Escape Then
            ' Escape cancels an edit in progress and closes the form otherwise.
            If (Me.ActionState = EActionState.actionStateNew) Or (Me.ActionState = EActionState.actionStateUpdate) Then
                btnCancel_Click(btnCancel, e)
            Else
                btnClose_Click(btnClose, e)
            End If
        Else
            ' Any other key is passed to HandleNextTAB.
            HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub
#End Region

#Region "LoadData"
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count > 0 Then
            If lsvList.FocusedItem IsNot Nothing Then
                ' The focused item, not the selection, sets the row index; UpdateFormState then
                ' loads that row into _OBJ and the text boxes.
                CurrentRowIndex = lsvList.FocusedItem.Index
                UpdateFormState(Me.ActionState)
            End If
        Else
            CurrentRowIndex = -1
        End If
    End Sub

#End Region

End Class
