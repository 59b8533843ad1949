' Edits a table of records that each have a code and a name. Rows are loaded through
' bit1ChucVu.LoadTable into lsvList, the selected row is shown in two text boxes, and the user can
' add, edit, delete and save. ActionState holds the mode (new, update, or 0 for browsing), and
' ClickIcon applies it to the buttons and fields, reloading the fields from the row at
' _iCurrentIndex. Instance holds the record being shown or edited, and GetInfo copies the text
' boxes into it before saving. After each change the table is reloaded and the list refilled.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Public Class frmCVU
    Private Instance As New bit1ChucVu
    Private strID_CVU As String = "ID_CVU"
    ''' <summary>
    ''' The column names are paired with captions as "column;caption" strings, which frmCVU_Shown
    ''' assigns to lsvList.DataColumns.
    ''' </summary>
    Private strMA_CVU As String = "MA_CVU"
    Private strTEN_CVU As String = "TEN_CVU"
    Private strCaptionMA As String = "MÃ CVU"
    Private strCaptionTEN As String = "CHỨC VỤ"
    ''' <summary>
    ''' Inserted into the delete confirmation text.
    ''' </summary>
    Private strObjectName As String = "chức vụ"
    Private _dtbSource As DataTable
    ''' <summary>
    ''' Holds the index of the last focused list row, or -1 when the list is empty. ClickIcon clamps
    ''' it to the current item count.
    ''' </summary>
    Private _iCurrentIndex As Integer = 0
    ''' <summary>
    ''' While this is False, ClickIcon does nothing. Selection events raised while the list is
    ''' filled therefore cannot reload the fields or change the mode.
    ''' </summary>
    Private _blNOCLICKLIST As Boolean

    Sub New()
        MyBase.New()
        InitializeComponent()
        ' btnSave has no Handles clause, so it is wired here. The F12 shortcut in KeyDown also
        ' calls btnSave_Click directly.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub

#Region "Hàm xử lý các sự kiện bắt trên các nút"
    ''' <summary>
    ''' In new or update mode, only save and cancel are shown, the text boxes are unlocked, and the
    ''' list is disabled so the selection cannot change during an edit. Otherwise the reverse
    ''' applies.
    ''' </summary>
    Private Sub ClickIcon(ByVal iState As Integer)
        If Not _blNOCLICKLIST Then
            Exit Sub
        End If
        ActionState = iState
        If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
            btnAdd.Visible = False
            btnEdit.Visible = False
            btnDelete.Visible = False
            btnSave.Visible = True
            btnCancel.Visible = True
            txtTEN_DM.ReadOnly = False
            txtMA_DM.ReadOnly = False
            txtMA_DM.Focus()
            lsvList.Enabled = False
        Else
            btnAdd.Visible = True
            btnEdit.Visible = True
            btnDelete.Visible = True
            btnSave.Visible = False
            btnCancel.Visible = False
            txtMA_DM.ReadOnly = True
            txtTEN_DM.ReadOnly = True
            lsvList.Enabled = True
        End If
        ' New mode stops here, so the selected row does not overwrite the blank instance.
        If ActionState = EActionState.actionStateNew Then
            Instance = New bit1ChucVu
            txtMA_DM.Clear()
            txtTEN_DM.Clear()
            txtMA_DM.Focus()
            Exit Sub
        End If
        ' Clamps the remembered row to the list. For example, after deleting the last of 5 rows,
        ' index 5 becomes 4. An empty list gives -1, clears the fields and resets the instance.
        If lsvList.Items.Count <= 0 Then
            _iCurrentIndex = -1
            Instance = New bit1ChucVu
            txtMA_DM.Clear()
            txtTEN_DM.Clear()
        End If
        If _iCurrentIndex >= lsvList.Items.Count Then
            _iCurrentIndex = lsvList.Items.Count - 1
        End If
        If _iCurrentIndex >= 0 Then
            lsvList.Items(_iCurrentIndex).Selected = True
            lsvList.Items(_iCurrentIndex).Focused = True
            ' Loading the selected DataRow sets Instance.ID_CVU, which the edit, save and delete
            ' handlers use to identify the record.
            Instance.GETfromDR(CType(lsvList.SelectedInfo, DataRow))
            txtMA_DM.Text = Instance.MA_CVU
            txtTEN_DM.Text = Instance.TEN_CVU
        End If
        If ActionState = EActionState.actionStateUpdate Then
            txtMA_DM.Focus()
        Else
            lsvList.Focus()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Copies only the code and name. ID_CVU keeps the value from the last loaded row, which Update
    ''' and the duplicate check with an ID depend on.
    ''' </summary>
    Private Sub GetInfo(ByRef objChucVu As bit1ChucVu)
        objChucVu.MA_CVU = txtMA_DM.Text
        objChucVu.TEN_CVU = txtTEN_DM.Text
    End Sub

    ''' <summary>
    ''' The flag is still False when item 0 is selected, so that selection's event does nothing. The
    ''' flag is then set, and the final ClickIcon call loads row 0 (the initial _iCurrentIndex) into
    ''' the fields in browse mode.
    ''' </summary>
    Private Sub frmCVU_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        lsvList.DataColumns = New String() {strMA_CVU & ";" & strCaptionMA, strTEN_CVU & ";" & strCaptionTEN}
        _dtbSource = Instance.LoadTable()
        ActionState = 0
        If _dtbSource.Rows.Count > 0 Then
            lsvList.Fill(_dtbSource)
            lsvList.Select()
            lsvList.Items(0).Selected = True
        Else
            lsvList.Enabled = False
        End If
        _blNOCLICKLIST = True
        ClickIcon(ActionState)
    End Sub

    ''' <summary>
    ''' Returns focus to the owning form when this form closes.
    ''' </summary>
    Private Sub frmCVU_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

#Region "Hàm xử lý các sự kiện Click của mỗi button trên ribbon bar và TableDetails"
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ActionState = EActionState.actionStateNew
        ClickIcon(ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Editing is only entered when the table has rows.
        If _dtbSource.Rows.Count > 0 Then
            ActionState = EActionState.actionStateUpdate
            ClickIcon(ActionState)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ActionState = 0
        ClickIcon(ActionState)
    End Sub

    ''' <summary>
    ''' Deleting needs rows and a positive ID_CVU. The final ClickIcon call runs whether or not the
    ''' user confirms, so the fields are restored, and after a deletion the clamp in ClickIcon picks
    ''' a valid row.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If _dtbSource.Rows.Count <= 0 Then
            Exit Sub
        End If
        If Instance.ID_CVU <= 0 Then
            Exit Sub
        End If
        If Fx.ThongBao("Bạn có chắc chắn muốn xóa " & strObjectName & " [" & Instance.TEN_CVU & "] không?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            Instance.Delete(Instance.ID_CVU)
            If Me.Owner IsNot Nothing Then
                Fx.SetReloadState(Me.Owner, True)
            End If
            _dtbSource = Instance.LoadTable()
            lsvList.Items.Clear()
            ActionState = 0
            If _dtbSource.Rows.Count > 0 Then
                ' Turns the flag off during Fill so the selection events raised by filling do not
                ' run ClickIcon halfway through.
                _blNOCLICKLIST = False
                lsvList.Fill(_dtbSource)
                _blNOCLICKLIST = True
            Else
                lsvList.Enabled = False
            End If
        End If
        ClickIcon(ActionState)
    End Sub

    ''' <summary>
    ''' Before inserting, the code is checked for duplicates. On update, ID_CVU is also passed so
    ''' the record is not counted against itself. A duplicate, or a result of zero or less, leaves
    ''' the form in edit mode with the typed values kept.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        GetInfo(Instance)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                If Instance.Exist(Instance.MA_CVU) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = Instance.Insert()
            Case EActionState.actionStateUpdate
                If Instance.Exist(Instance.MA_CVU, Instance.ID_CVU) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = Instance.Update()
            ' In browse mode there is nothing to save.
            Case Else
                Exit Sub
        End Select
        If i <= 0 Then Exit Sub
        ' Only a positive result returns to browse mode and refills the list.
        Me.ActionState = 0
        _dtbSource = Instance.LoadTable
        lsvList.Items.Clear()
        lsvList.Fill(_dtbSource)
        lsvList.Enabled = True
        ClickIcon(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
#End Region

#Region "Xử lý phím tắt"
    ''' <summary>
    ''' Each shortcut works only while its button is visible, so the keys follow the mode set by
    ''' ClickIcon. Escape cancels an edit, or closes the form when browsing. All other keys are
    ''' passed to Fx.HandleNextTAB together with the form.
    ''' </summary>
    Private Sub frmCVU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
            If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
                btnCancel_Click(btnCancel, e)
            Else
                btnClose_Click(btnClose, e)
            End If
        Else
            Fx.HandleNextTAB(CType(sender, System.Windows.Forms.Form), e)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Keeps _iCurrentIndex in step with the focused item and refreshes the fields through
    ''' ClickIcon. Changes with no focused item are ignored, and an empty list sets the index to -1.
    ''' </summary>
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count > 0 Then
            If lsvList.FocusedItem IsNot Nothing Then
                _iCurrentIndex = lsvList.FocusedItem.Index
                ClickIcon(ActionState)
            End If
        Else
            _iCurrentIndex = -1
        End If
    End Sub

End Class
