' Shows a list of records with a code and a name, loaded from `_Bac_Luong.LoadTable`, and lets the
' user add, edit or delete one through two text boxes. `ActionState` selects the mode: New or
' Update is edit mode, and 0 is view mode. `InvalidFormState` applies a mode to the buttons, text
' boxes and list, then loads the row at `_CurrentItem` into the shared `_Bac_Luong` object. Save
' and delete act on that object, then reload the table, refill the list and return to view mode.
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Public Class frmLST_HRM_BacLuong
    ''' <summary>
    ''' Shared record object. It holds the selected row's values, including its ID, so save and
    ''' delete act on whatever row was last loaded into it; add mode replaces it with a fresh
    ''' instance.
    ''' </summary>
    Dim _Bac_Luong As bit1BacLuong = New bit1BacLuong
    Dim _IdColumn As String = "ID_BAC_LUONG"
    Dim _MaColumn As String = "MA_BAC_LUONG"
    Dim _TenColumn As String = "TEN_BAC_LUONG"
    Dim _MaCaption As String = "Mã Đối Tượng"
    Dim _TenCaption As String = "Tên Đối Tượng"
    Dim _TenDoiTuong As String = "đối tượng"
    Dim _Table As DataTable
    ''' <summary>
    ''' Index of the selected list row. It is -1 when the list is empty and is clamped into range by
    ''' `InvalidFormState`.
    ''' </summary>
    Dim _CurrentItem As Integer = 0
    ''' <summary>
    ''' Gate for `InvalidFormState`. It is False until the Shown handler has filled the list, and
    ''' `btnDelete_Click` lowers it while it refills the list.
    ''' </summary>
    Dim _First_Execute As Boolean

    Public Sub New()
        InitializeComponent()
        ' `btnSave` has no Handles clause, so this is its only subscription.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub

#Region "Có sự thay đổi của Controls"
    ''' <summary>
    ''' In add mode the method clears the boxes and stops before touching the selection. In the
    ''' other modes it reselects the `_CurrentItem` row and copies its values into `_Bac_Luong` and
    ''' the text boxes.
    ''' </summary>
    Private Sub InvalidFormState(ByVal mState As Integer)
        If Not _First_Execute Then Exit Sub

        Me.ActionState = mState

        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            btnAdd.Visible = False
            btnEdit.Visible = False
            btnDelete.Visible = False
            btnSave.Visible = True
            btnCancel.Visible = True
            txtTEN_DD.ReadOnly = False
            txtMA_DD.ReadOnly = False
            txtMA_DD.Focus()
            lsvList.Enabled = False
        Else
            btnAdd.Visible = True
            btnEdit.Visible = True
            btnDelete.Visible = True
            btnSave.Visible = False
            btnCancel.Visible = False
            txtMA_DD.ReadOnly = True
            txtTEN_DD.ReadOnly = True
            lsvList.Enabled = True
        End If

        If Me.ActionState = EActionState.actionStateNew Then
            _Bac_Luong = New bit1BacLuong
            txtMA_DD.Clear()
            txtTEN_DD.Clear()
            txtMA_DD.Focus()
            Exit Sub
        End If

        ' Clamping example: 3 rows with `_CurrentItem` = 3 after a delete gives 2; an empty list
        ' gives -1, which skips the row load.
        If lsvList.Items.Count <= 0 Then _CurrentItem = -1
        If _CurrentItem >= lsvList.Items.Count Then _CurrentItem = lsvList.Items.Count - 1

        If _CurrentItem >= 0 Then
            lsvList.Items(_CurrentItem).Selected = True
            lsvList.Items(_CurrentItem).Focused = True

            ' Importing here keeps `_Bac_Luong.ID_BAC_LUONG` in step with the selection, which
            ' later Exist, Update and Delete calls read.
            _Bac_Luong.ImportFromDR(CType(lsvList.SelectedInfo, DataRow))
            txtMA_DD.Text = _Bac_Luong.MA_BAC_LUONG
            txtTEN_DD.Text = _Bac_Luong.TEN_BAC_LUONG
        End If

        If Me.ActionState = EActionState.actionStateUpdate Then
            txtMA_DD.Focus()
        Else
            lsvList.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only the code and name are copied. The ID stays as last imported, or as the fresh object's
    ''' in add mode.
    ''' </summary>
    Private Sub GetDataFromControls(ByRef oBacLuong As bit1BacLuong)
        oBacLuong.MA_BAC_LUONG = txtMA_DD.Text
        oBacLuong.TEN_BAC_LUONG = txtTEN_DD.Text
    End Sub

#End Region
#Region "Form Load/Close"
    Private Sub frmLST_HRM_BacLuong_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Each entry has the form "column;caption".
        lsvList.DataColumns = New String() {_MaColumn & ";" & _MaCaption, _TenColumn & ";" & _TenCaption}

        ' Đẩy table chuẩn về
        _Table = _Bac_Luong.LoadTable()

        ' 0 matches neither New nor Update, so it acts as view mode.
        Me.ActionState = 0

        If _Table.Rows.Count > 0 Then
            lsvList.Fill(_Table)
            lsvList.Select()
            ' This selection happens while `_First_Execute` is still False, so `InvalidFormState`
            ' ignores it. The call below then shows row 0, because `_CurrentItem` starts at 0.
            lsvList.Items(0).Selected = True
        Else
            lsvList.Enabled = False
        End If

        ' Must be set before the call, or `InvalidFormState` would return at once.
        _First_Execute = True
        Call InvalidFormState(Me.ActionState)
    End Sub

    Private Sub frmLST_HRM_BacLuong_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub

    Private Sub frmLST_HRM_BacLuong_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub
#End Region
#Region "Form Control | Button Events"

    Private Sub btnAdd_Click(sender As Object, e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        Call InvalidFormState(Me.ActionState)
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As System.EventArgs) Handles btnEdit.Click
        ' Edit mode is refused while the table has no rows.
        If _Table.Rows.Count <= 0 Then Exit Sub

        Me.ActionState = EActionState.actionStateUpdate
        Call InvalidFormState(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As System.EventArgs) Handles btnDelete.Click
        If _Table.Rows.Count <= 0 Then Exit Sub
        ' A record whose imported ID is not above zero is not deleted.
        If _Bac_Luong.ID_BAC_LUONG <= 0 Then Exit Sub

        If (Fx.ThongBao("Bạn có muốn xóa " & _TenDoiTuong & " [" & _Bac_Luong.TEN_BAC_LUONG & "] không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes) Then
            ' Refreshing here re-selects the current row and restores focus after the prompt is
            ' declined.
            Call InvalidFormState(Me.ActionState)
            Exit Sub
        End If

        _Bac_Luong.Delete(_Bac_Luong.ID_BAC_LUONG)

        If Me.Owner IsNot Nothing Then
            Fx.SetReloadState(Me.Owner, True)
        End If

        _Table = _Bac_Luong.LoadTable()
        ' The index is saved across Clear, because clearing the list can raise
        ' SelectedIndexChanged with zero items, which sets `_CurrentItem` to -1. The restored
        ' index is clamped later: deleting row 4 of 4 keeps index 3, which becomes 2.
        Dim mCurrentItem As Integer = _CurrentItem
        lsvList.Items.Clear()
        _CurrentItem = mCurrentItem
        Me.ActionState = 0

        If _Table.Rows.Count > 0 Then
            ' Suppresses `InvalidFormState` for any selection events fired during Fill.
            _First_Execute = False
            lsvList.Fill(_Table)
            _First_Execute = True
        Else
            lsvList.Enabled = False
        End If

        Call InvalidFormState(Me.ActionState)
    End Sub

    ''' <summary>
    ''' Add checks the code alone for existence, while edit also passes the record's ID. On a
    ''' duplicate the form stays in edit mode with the code box selected.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        GetDataFromControls(_Bac_Luong)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                If _Bac_Luong.Exist(_Bac_Luong.MA_BAC_LUONG) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DD.Select() : Exit Sub
                i = _Bac_Luong.Insert()
            Case EActionState.actionStateUpdate
                If _Bac_Luong.Exist(_Bac_Luong.MA_BAC_LUONG, _Bac_Luong.ID_BAC_LUONG) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DD.Select() : Exit Sub
                i = _Bac_Luong.Update()
            Case Else
                Exit Sub
        End Select
        ' A zero or negative result from Insert or Update leaves the form in edit mode with the
        ' entries untouched.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        _Table = _Bac_Luong.LoadTable
        ' `_CurrentItem` is not changed here, so the same row index is reselected after the
        ' refill.
        lsvList.Items.Clear()
        lsvList.Fill(_Table)
        lsvList.Enabled = True
        InvalidFormState(Me.ActionState)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        Call InvalidFormState(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Selection changes only update the form once `_First_Execute` is set; an empty list just
    ''' resets the index to -1.
    ''' </summary>
    Private Sub lsvList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count > 0 Then
            If lsvList.FocusedItem IsNot Nothing Then
                ' Lấy số thứ tự của một items đang được chọn
                _CurrentItem = lsvList.FocusedItem.Index
                Call InvalidFormState(Me.ActionState)
            End If
        Else
            _CurrentItem = -1
        End If
    End Sub

    Private Sub frmLST_HRM_BacLuong_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' The visibility of btnAdd and btnCancel doubles as the mode test. F12 acts only in
        ' add/edit mode; F10, F8, F3 and F4 act only in view mode.
        If e.KeyCode = Keys.F12 And Not btnAdd.Visible Then
            btnSave_Click(btnSave, e)
            Exit Sub
        End If

        If e.KeyCode = Keys.F10 And Not btnCancel.Visible Then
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

        ' Escape cancels an edit in progress and closes the form otherwise. Any other key is
        ' passed on with the form and the event.
        If e.KeyCode = Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                btnCancel_Click(btnCancel, e)
            Else
                btnClose_Click(btnClose, e)
            End If
        Else
            Fx.HandleNextTAB(CType(sender, Form), e)
        End If

    End Sub

End Class
