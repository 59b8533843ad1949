' Provides a list-and-detail editor for a table of records that each have a code and a name. The
' data object _Data loads the table into lsvList when the form is shown, and Insert, Update and
' Delete on it write changes back. SetFormState switches the form between browsing and editing. In
' browsing it copies the selected list row into _Data and into the two text boxes. Save copies the
' text boxes back into _Data through GetIDNews, writes the record, then reloads the list.
' _curIndex, ActionState and the _ReLoading gate are shared by every handler, so the order in
' which they are set matters.
#Region "***- Imports -***"
Imports TELDARA.CoreLib
#End Region

Public Class frmTCHAT_HD
#Region "***- Variables declaration -***"

    ''' <summary>
    ''' The current record. Selection overwrites it, Save writes it, and Delete uses its ID; only
    ''' Add replaces it with a fresh object.
    ''' </summary>
    Private _Data As bit1TinhChatHopDong = New bit1TinhChatHopDong
    Private const_Alert_MA_KHONG_DUOC_TRONG As String = "Mã tính chất trống: Vui lòng nhập dữ liệu"
    Private const_Yes_No_TEN_TRUNG As String = "Tên tính chất "
    Private const_TABLE_INPUT As String = "Hru_TinhChatHopDong"
    Private const_Col_MA As String = "MA_TCHAT_HD"
    Private const_Col_TEN As String = "TEN_TCHAT_HD"
    Private const_Key_Name_KHTC As String = "Tính chất hợp đồng"

    Private _tblData As System.Data.DataTable
    ''' <summary>
    ''' Index of the focused list item, or -1 when the list is empty; SetFormState clamps it to the
    ''' current item count.
    ''' </summary>
    Private _curIndex As Integer = 0
    ''' <summary>
    ''' SetFormState does nothing while this is False, so it must be True before the first call.
    ''' Delete clears it around Fill so selection events raised during the refill skip the state
    ''' logic.
    ''' </summary>
    Private _ReLoading As Boolean
#End Region

#Region "***- Declaration Function and Class for a form design -***"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' btnSave_Click has no Handles clause, so it is wired here; the F12 shortcut also calls it
        ' directly.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub
#End Region

#Region "***- Subs Utilities -***"
    ''' <summary>
    ''' Editing states hide Add, Delete, Edit and Print, show Cancel and Save, unlock both text
    ''' boxes and lock the list; any other state does the reverse. It then loads or clears the
    ''' record depending on the state.
    ''' </summary>
    Private Sub SetFormState(ByVal newState As Integer)
        If _ReLoading Then
            Me.ActionState = newState
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                Me.SetControlsVisible(False, btnAdd, btnDelete, btnEdit, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
                Me.SetControlsVisible(True, btnCancel, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Me.txtTEN_DM.ReadOnly = False
                Me.txtMA_DM.ReadOnly = False
                Me.txtMA_DM.Focus()
                Me.lsvList.Enabled = False
            Else
                Me.SetControlsVisible(True, btnAdd, btnDelete, btnEdit, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
                Me.SetControlsVisible(False, btnCancel, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Me.txtMA_DM.ReadOnly = True
                Me.txtTEN_DM.ReadOnly = True
                Me.lsvList.Enabled = True
            End If

            If Me.ActionState = EActionState.actionStateNew Then
                ' A new object is used so that Insert does not carry the ID of the previously
                ' selected record.
                _Data = New bit1TinhChatHopDong
                Me.txtMA_DM.Clear()
                Me.txtTEN_DM.Clear()
                Me.txtMA_DM.Focus()
            Else
                ' An empty list gives -1, so the selection and load step below is skipped.
                If Me.lsvList.Items.Count <= 0 Then
                    _curIndex = -1
                End If
                ' For example, with 4 items left and _curIndex at 4, the index becomes 3 so the
                ' last row is selected.
                If _curIndex >= Me.lsvList.Items.Count Then
                    _curIndex = Me.lsvList.Items.Count - 1
                End If
                If _curIndex >= 0 Then
                    Me.lsvList.Items(_curIndex).Selected = True
                    Me.lsvList.Items(_curIndex).Focused = True
                    ' SelectedInfo is read as a DataRow, which depends on the item being selected
                    ' just above.
                    _Data.GETfromDR(CType(Me.lsvList.SelectedInfo, System.Data.DataRow))
                    Me.txtMA_DM.Text = _Data.MA_TCHAT_HD
                    Me.txtTEN_DM.Text = _Data.TEN_TCHAT_HD
                End If
                If Me.ActionState = EActionState.actionStateUpdate Then
                    Me.txtMA_DM.Focus()
                Else
                    Me.lsvList.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the code and the name are copied, so the ID loaded from the selected row stays in place
    ''' for Update.
    ''' </summary>
    Private Sub GetIDNews(ByRef obj As bit1TinhChatHopDong)
        obj.MA_TCHAT_HD = Me.txtMA_DM.Text
        obj.TEN_TCHAT_HD = Me.txtTEN_DM.Text
    End Sub
#End Region

#Region "***- Events for a form design -***"
    Private Sub frmTCHAT_HD_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Column names in the same order as colMA_DM and colTEN_DM.
        Me.lsvList.DataColumns = New String() {const_Col_MA, const_Col_TEN}
        ' Loads the full table through the data object; it is reused by Delete and Edit to test
        ' for rows.
        _tblData = _Data.LoadTable()
        Me.ActionState = 0
        If _tblData.Rows.Count > 0 Then
            Me.lsvList.Fill(_tblData)
            Me.lsvList.Select()
            Me.lsvList.Items(0).Selected = True
        Else
            Me.lsvList.Enabled = False
        End If
        ' Must be set before SetFormState, or the initial state would not be applied.
        _ReLoading = True
        SetFormState(Me.ActionState)
    End Sub

    Private Sub frmTCHAT_HD_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Shortcuts are F12 save, F10 close, Ctrl+F8 delete, F3 edit and F4 add, each only while its
    ''' button is visible. Esc cancels while adding or editing and closes otherwise. Any other key
    ''' goes to Fx.HandleNextTAB.
    ''' </summary>
    Private Sub frmTCHAT_HD_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 And btnSave.Visible Then
            btnSave_Click(btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And btnClose.Visible Then
            btnClose_Click(btnClose, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And btnDelete.Visible Then
            btnDelete_Click(btnDelete, e)
        ElseIf e.KeyCode = Keys.F3 And btnEdit.Visible Then
            btnEdit_Click(btnEdit, e)
        ElseIf e.KeyCode = Keys.F4 And btnAdd.Visible Then
            btnAdd_Click(btnAdd, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                btnCancel_Click(btnCancel, e)
            Else
                btnClose_Click(btnClose, e)
            End If
        Else
            Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

    ''' <summary>
    ''' Records the focused item and reapplies the state, which loads that row into _Data and the
    ''' text boxes.
    ''' </summary>
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If Me.lsvList.Items.Count > 0 Then
            If Me.lsvList.FocusedItem IsNot Nothing Then
                _curIndex = Me.lsvList.FocusedItem.Index
                SetFormState(Me.ActionState)
            End If
        Else
            _curIndex = -1
        End If
    End Sub
#End Region

#Region "***- Events for the control only -***"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        GetIDNews(_Data)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' A code that is blank after trimming shows an alert, returns focus to the code
                ' box and leaves the form in editing mode.
                If _Data.MA_TCHAT_HD.Trim() = "" Then Fx.Alert(const_Alert_MA_KHONG_DUOC_TRONG, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft) : Me.txtMA_DM.Select() : Exit Sub
                i = _Data.Insert()
            Case EActionState.actionStateUpdate
                If _Data.MA_TCHAT_HD.Trim() = "" Then Fx.Alert(const_Alert_MA_KHONG_DUOC_TRONG, 5, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft) : Me.txtMA_DM.Select() : Exit Sub
                i = _Data.Update()
            Case Else
                Exit Sub
        End Select
        ' A result of zero or less leaves the form in editing mode with the entered text kept.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        _tblData = _Data.LoadTable
        ' The list is cleared before it is refilled from the reloaded table.
        Me.lsvList.Items.Clear()
        Me.lsvList.Fill(_tblData)
        Me.lsvList.Enabled = True
        SetFormState(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        SetFormState(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If _tblData.Rows.Count <= 0 Then Exit Sub
        ' Delete needs a loaded record with a positive ID; otherwise nothing happens.
        If _Data.ID_TCHAT_HD <= 0 Then Exit Sub

        If Fx.ThongBao("Delete: Are you sure to delete " & const_Key_Name_KHTC & " """ & _Data.TEN_TCHAT_HD & """?", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Drawing.ContentAlignment.MiddleLeft, "", CoreLib.eDefaultButton.First) = System.Windows.Forms.DialogResult.Yes Then
            _Data.Delete(_Data.ID_TCHAT_HD)
            If Me.Owner IsNot Nothing Then
                ' Tells the owner form that its data should be reloaded.
                Fx.SetReloadState(Me.Owner, True)
            End If
            _tblData = _Data.LoadTable()
            Me.lsvList.Items.Clear()
            Me.ActionState = 0
            If _tblData.Rows.Count > 0 Then
                _ReLoading = False
                Me.lsvList.Fill(_tblData)
                _ReLoading = True
            Else
                Me.lsvList.Enabled = False
            End If
        End If
        ' Runs even when the user declines the deletion, which simply reapplies the current state.
        SetFormState(Me.ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Edit is ignored when the table has no rows, so there is always a record to update.
        If _tblData.Rows.Count <= 0 Then Exit Sub
        Me.ActionState = EActionState.actionStateUpdate
        SetFormState(Me.ActionState)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        SetFormState(Me.ActionState)
    End Sub
#End Region

End Class
