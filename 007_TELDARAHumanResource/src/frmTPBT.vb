' A maintenance form for a table of code/name pairs: rows are loaded through a
' bit1ThanhPhanBanThan instance into a list view, the selected row is shown in two text boxes, and
' the user can add, edit, delete and save. ActionState decides which buttons show and whether the
' text boxes or the list can be used, and SetFormState applies that state. The TPBT field is
' shared by all actions: selecting a row loads it, Save copies the text boxes into it before
' Insert or Update, and Delete uses its ID. After each change the table is reloaded and the list
' refilled.
Imports TELDARA.CoreLib

Public Class frmTPBT
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Current record; SetFormState replaces it with a new instance when entering the New state.
    ''' </summary>
    Dim TPBT As bit1ThanhPhanBanThan = New bit1ThanhPhanBanThan
    Dim strMA_TPBT_New As String = ""
    Dim strTEN_TPBT_New As String = ""
    ''' <summary>
    ''' Prefix joined to strColMA and strColTEN to build the list's DataColumns in the Shown
    ''' handler.
    ''' </summary>
    Dim strTableName As String = ""
    Dim strColMA As String = "MA_TPBT"
    Dim strColTEN As String = "TEN_TPBT"
    Dim strTitle As String = ""

    Dim tblList As DataTable
    ''' <summary>
    ''' Remembered list position; SetFormState clamps it to the item range, and -1 means nothing to
    ''' select.
    ''' </summary>
    Dim lngIndex As Integer = 0
    ''' <summary>
    ''' Gate for SetFormState: false until the first load in Shown, and set false again while Delete
    ''' refills the list, so any SetFormState call made during the refill returns at once.
    ''' </summary>
    Dim blnNhap As Boolean

    Public Sub New()
        InitializeComponent()
        ' btnSave has no Handles clause, so its Click handler is attached here; F12 in KeyDown
        ' also calls it directly.
        AddHandler Me.btnSave.Click, AddressOf Me.btnSave_Click
    End Sub

    ''' <summary>
    ''' In New or Update, Add/Delete/Edit/Print are hidden, Cancel/Save shown, the text boxes
    ''' unlocked and the list disabled; any other state does the reverse and reloads the row at
    ''' lngIndex into TPBT and the text boxes.
    ''' </summary>
    Private Sub SetFormState(ByVal state As Integer)
        If Not blnNhap Then
            Return
        End If

        Me.ActionState = state

        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            Me.SetControlsVisible(False, Me.btnAdd, Me.btnDelete, Me.btnEdit, Me.btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(True, Me.btnCancel, Me.btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            Me.txtTEN_DM.ReadOnly = False
            Me.txtMA_DM.ReadOnly = False
            Me.txtMA_DM.Focus()

            Me.lsvList.Enabled = False
        Else
            Me.SetControlsVisible(True, Me.btnAdd, Me.btnDelete, Me.btnEdit, Me.btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(False, Me.btnCancel, Me.btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            Me.txtMA_DM.ReadOnly = True
            Me.txtTEN_DM.ReadOnly = True

            Me.lsvList.Enabled = True
        End If

        If Me.ActionState = EActionState.actionStateNew Then
            Me.TPBT = New bit1ThanhPhanBanThan
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
            Me.txtMA_DM.Focus()
        Else
            ' Example: if a delete leaves 3 items while lngIndex is 5, it becomes 2 and the last
            ' item is selected.
            If Me.lsvList.Items.Count <= 0 Then
                lngIndex = -1
            End If
            If lngIndex >= Me.lsvList.Items.Count Then
                lngIndex = Me.lsvList.Items.Count - 1
            End If

            If lngIndex >= 0 Then
                Me.lsvList.Items(lngIndex).Selected = True
                Me.lsvList.Items(lngIndex).Focused = True

                ' Loading from the selected DataRow keeps TPBT's ID in step with the list, which
                ' Delete and Update rely on.
                Me.TPBT.GETfromDR(CType(Me.lsvList.SelectedInfo, DataRow))
                Me.txtMA_DM.Text = Me.TPBT.MA_TPBT
                Me.txtTEN_DM.Text = Me.TPBT.TEN_TPBT
            End If

            If Me.ActionState = EActionState.actionStateUpdate Then
                Me.txtMA_DM.Focus()
            Else
                Me.lsvList.Focus()
            End If
        End If
    End Sub

    Private Sub GetInputData(ByRef obj As bit1ThanhPhanBanThan)
        obj.MA_TPBT = Me.txtMA_DM.Text()
        obj.TEN_TPBT = Me.txtTEN_DM.Text()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' State 0 is the browse state, neither New nor Update.
        Me.ActionState = 0
        SetFormState(Me.ActionState)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        SetFormState(Me.ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        If Me.tblList.Rows.Count <= 0 Then
            Return
        End If
        Me.ActionState = EActionState.actionStateUpdate
        SetFormState(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If Me.tblList.Rows.Count <= 0 Then
            Return
        End If
        ' An ID of zero or less means no row has been loaded into TPBT, so there is nothing to
        ' delete.
        If Me.TPBT.ID_TPBT <= 0 Then
            Return
        End If

        If Fx.ThongBao("Bạn có muốn xóa bảng mã " & Me.strTitle & ": " & Me.TPBT.TEN_TPBT & " không?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
            Me.TPBT.Delete(Me.TPBT.ID_TPBT)

            If Me.Owner IsNot Nothing Then
                ' The owner form is flagged to reload because the table it reads has changed.
                Fx.SetReloadState(Me.Owner, True)
            End If

            Me.tblList = Me.TPBT.LoadTable()
            Me.lsvList.Items.Clear()
            Me.ActionState = 0

            If Me.tblList.Rows.Count > 0 Then
                Me.blnNhap = False
                Me.lsvList.Fill(Me.tblList)
                Me.blnNhap = True
            Else
                Me.lsvList.Enabled = False
            End If
        End If

        ' Runs whether or not the user confirmed, putting the form back into browse state.
        SetFormState(Me.ActionState)
    End Sub

    Private Sub frmTPBT_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Me.lsvList.DataColumns = New String() {Me.strTableName & "" & Me.strColMA, Me.strTableName & "" & Me.strColTEN}

        Me.tblList = Me.TPBT.LoadTable()
        Me.ActionState = 0

        If Me.tblList.Rows.Count > 0 Then
            Me.lsvList.Fill(Me.tblList)
            Me.lsvList.Select()
            Me.lsvList.Items(0).Selected = True
        Else
            Me.lsvList.Enabled = False
        End If

        ' Set only after the first fill, so SetFormState calls made earlier return without effect.
        Me.blnNhap = True
        SetFormState(Me.ActionState)
    End Sub

    Private Sub frmTPBT_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        GetInputData(Me.TPBT)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' In New, any existing row with this code blocks the insert; the ID is also passed
                ' in Update.
                If Me.TPBT.Exist(Me.TPBT.MA_TPBT) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = Me.TPBT.Insert()
            Case EActionState.actionStateUpdate
                If Me.TPBT.Exist(Me.TPBT.MA_TPBT, Me.TPBT.ID_TPBT) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = Me.TPBT.Update()
            Case Else
                ' Save from the browse state does nothing.
                Exit Sub
        End Select
        ' i holds the result of Insert or Update; zero or less keeps the form in edit state with
        ' the input intact.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        Me.tblList = Me.TPBT.LoadTable
        Me.lsvList.Items.Clear()
        Me.lsvList.Fill(Me.tblList)
        Me.lsvList.Enabled = True
        SetFormState(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each shortcut acts only while its button is visible, so the keys follow the current
    ''' ActionState; F8 also needs Ctrl.
    ''' </summary>
    Private Sub frmTPBT_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 And Me.btnSave.Visible Then
            btnSave_Click(Me.btnSave, e)
            Return
        End If
        If e.KeyCode = Keys.F10 And Me.btnClose.Visible Then
            btnClose_Click(Me.btnClose, e)
            Return
        End If
        If e.Control And e.KeyCode = Keys.F8 And Me.btnDelete.Visible Then
            btnDelete_Click(Me.btnDelete, e)
            Return
        End If
        If e.KeyCode = Keys.F3 And Me.btnEdit.Visible Then
            btnEdit_Click(Me.btnEdit, e)
            Return
        End If
        If e.KeyCode = Keys.F4 And Me.btnAdd.Visible Then
            btnAdd_Click(Me.btnAdd, e)
            Return
        End If
        ' Escape cancels an edit in progress, otherwise it closes the form.
        If e.KeyCode = Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                btnCancel_Click(Me.btnCancel, e)
            Else
                btnClose_Click(Me.btnClose, e)
            End If
            Return
        End If

        ' Keys not handled above are passed to Fx.HandleNextTAB.
        Fx.HandleNextTAB(CType(sender, Form), e)
    End Sub

    ''' <summary>
    ''' The focused item's index is stored and SetFormState reloads the text boxes from it; an empty
    ''' list resets the index to -1.
    ''' </summary>
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lsvList.SelectedIndexChanged
        If Me.lsvList.Items.Count > 0 Then
            If Me.lsvList.FocusedItem IsNot Nothing Then
                Me.lngIndex = Me.lsvList.FocusedItem.Index
                SetFormState(Me.ActionState)
            End If
        Else
            Me.lngIndex = -1
        End If
    End Sub

End Class
