' Maintains a two-field catalogue (code and name) through the `bit1TrDoVanHoa` record object
' `voFUNC`. `LoadTable` fills `lsvList`. Selecting a row copies it into `voFUNC` and the two text
' boxes. Add and Edit switch `ActionState`, and `SearchMode` swaps the buttons, locks or unlocks
' the fields and re-syncs the selection. Save checks the code with `Exist`, then calls `Insert` or
' `Update`. Delete asks for confirmation, deletes, reloads and tells the owner form to reload.
' `IsDelete` gates `SearchMode` so list refills do not trigger full refreshes.
Imports TELDARA.CoreLib

Public Class frmVHOA
    Private voFUNC As New bit1TrDoVanHoa
    Private strTABLE As String = "bit1VHOA"
    Private strT1 As String = "bit1VHOA"
    Private strT2 As String = "bit2VHOA"
    Private strCols As String = ""
    Private strFIELD As String = "MA_VHOA"
    Private strQuery As String = "SelectNHNL"
    Private dtB As DataTable
    Private iRowIndex As Integer = 0
    Private IsDelete As Boolean
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Copies the text boxes into the record before Save validates or writes it.
    ''' </summary>
    Private Sub LayDuLieu(ByRef e As bit1TrDoVanHoa)
        e.MA_VHOA = txtMA_DM.Text
        e.TEN_VHOA = txtTEN_DM.Text
    End Sub
    ''' <summary>
    ''' Always stores the new state, but while `IsDelete` is False it stops there, so selection
    ''' events raised during a list fill only record the state.
    ''' </summary>
    Private Sub SearchMode(ByVal e As Integer)
        Me.ActionState = e
        If Not IsDelete Then Exit Sub
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            SetControlsVisible(False, btnAdd, btnDelete, btnEdit, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(True, btnCancel, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtTEN_DM.ReadOnly = False
            txtMA_DM.ReadOnly = False
            txtMA_DM.Focus()
            lsvList.Enabled = False
        Else
            SetControlsVisible(True, btnAdd, btnDelete, btnEdit, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(False, btnCancel, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtMA_DM.ReadOnly = True
            txtTEN_DM.ReadOnly = True
            lsvList.Enabled = True
        End If
        ' A fresh record means the previous row's ID is not carried into the insert.
        If Me.ActionState = EActionState.actionStateNew Then
            voFUNC = New bit1TrDoVanHoa
            txtMA_DM.Clear()
            txtTEN_DM.Clear()
            txtMA_DM.Focus()
            Exit Sub
        End If
        ' Clamps the remembered row. For example, with 5 items left after a delete and `iRowIndex`
        ' at 5, it becomes 4. An empty list gives -1, so nothing is selected.
        If lsvList.Items.Count <= 0 Then iRowIndex = -1
        If iRowIndex >= lsvList.Items.Count Then iRowIndex = lsvList.Items.Count - 1
        If iRowIndex >= 0 Then
            lsvList.Items(iRowIndex).Selected = True
            lsvList.Items(iRowIndex).Focused = True
            ' Reloading `voFUNC` from the selected row is what gives Delete and Update the right
            ' `ID_VHOA`.
            voFUNC.GETfromDR(CType(lsvList.SelectedInfo, DataRow))
            txtMA_DM.Text = voFUNC.MA_VHOA
            txtTEN_DM.Text = voFUNC.TEN_VHOA
        End If
        If Me.ActionState = EActionState.actionStateUpdate Then
            txtMA_DM.Focus()
        Else
            lsvList.Focus()
        End If
    End Sub
    'Xử lý sự kiện
#Region "frmDelegate - Xử lý sự kiện"
    ''' <summary>
    ''' Runs on `Shown`. The columns are set before `Fill`, and `IsDelete` is raised only after the
    ''' first row is selected, so `SearchMode` runs once, at the end.
    ''' </summary>
    Private Sub frmDelegate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        lsvList.DataColumns = New String() {strFIELD, "TEN_VHOA"}
        dtB = voFUNC.LoadTable
        Me.ActionState = 0
        If dtB.Rows.Count > 0 Then
            lsvList.Fill(dtB)
            lsvList.Select()
            lsvList.Items(0).Selected = True
        Else
            lsvList.Enabled = False
        End If
        IsDelete = True
        SearchMode(Me.ActionState)
    End Sub
    Private Sub frmDelegate_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ActionState = EActionState.actionStateNew : Call SearchMode(Me.ActionState)
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Editing is refused when the table has no rows.
        If dtB.Rows.Count <= 0 Then Exit Sub
        Me.ActionState = EActionState.actionStateUpdate : Call SearchMode(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dtB.Rows.Count <= 0 Then Exit Sub
        ' A record whose ID is not positive is not deleted.
        If voFUNC.ID_VHOA <= 0 Then Exit Sub
        ' Any answer other than Yes just restores the current mode. `strQuery` is only inserted
        ' into the message text.
        If Fx.ThongBao("Bạn có chắc chắn muốn xóa " & strQuery & _
                    vbNewLine & "Tên danh mục: " & voFUNC.TEN_VHOA & _
                    vbNewLine & "Không?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
            SearchMode(Me.ActionState)
            Exit Sub
        End If
        ' After the delete the table is reloaded and the list cleared. `IsDelete` is held False
        ' during `Fill` so selection changes do not run `SearchMode` mid-fill.
        voFUNC.Delete(voFUNC.ID_VHOA)
        dtB = voFUNC.LoadTable
        lsvList.Items.Clear()
        Me.ActionState = 0
        If dtB.Rows.Count > 0 Then
            IsDelete = False
            lsvList.Fill(dtB)
            IsDelete = True
        Else
            lsvList.Enabled = False
        End If
        ' Marks the owner form for reload so it can pick up the removed entry.
        If Me.Owner IsNot Nothing Then
            Fx.SetReloadState(Me.Owner, True)
        End If
        SearchMode(Me.ActionState)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim i As Integer : Call LayDuLieu(voFUNC)
        Select Case ActionState
            ' With no active state, Save does nothing.
            Case 0
                Exit Sub
            Case EActionState.actionStateNew
                ' A code that already exists blocks the insert and returns focus to the code box.
                If voFUNC.Exist(voFUNC.MA_VHOA) Then ShowMsg(ReturnMsgString(enumMessage.ExistCode, , "Mã")) : txtMA_DM.Select() : Exit Sub
                i = voFUNC.Insert()
            Case EActionState.actionStateUpdate
                ' For an update, the record's own ID is passed to `Exist` along with the code.
                If voFUNC.Exist(voFUNC.MA_VHOA, voFUNC.ID_VHOA) Then ShowMsg(ReturnMsgString(enumMessage.ExistCode, , "Mã")) : txtMA_DM.Select() : Exit Sub
                i = voFUNC.Update
        End Select
        ' A non-positive result leaves the form in its editing state with the entered values.
        If i <= 0 Then
            Return
        Else
            dtB = voFUNC.LoadTable
            ' If the reload returns nothing, the list keeps its old contents.
            If dtB Is Nothing Then Exit Sub
            lsvList.Items.Clear()
            lsvList.Fill(dtB)
            Call SearchMode(1)
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0 : Call SearchMode(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shortcuts act only when their button is visible: F3 edit, F12 save, F4 add, F10 close,
    ''' Ctrl+F8 delete. Other keys go to `Fx.HandleNextTAB`.
    ''' </summary>
    Private Sub frmDelegate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F3 And btnEdit.Visible = True Then btnEdit_Click(btnEdit, e) : Exit Sub
        If e.KeyCode = Keys.F12 And btnSave.Visible = True Then btnSave_Click(btnSave, e) : Exit Sub
        If e.KeyCode = Keys.F4 And btnAdd.Visible = True Then GoTo LOAD_ADD_STATE
        If e.KeyCode = Keys.F10 And btnClose.Visible = True Then btnClose_Click(btnClose, e) : Exit Sub
        If e.Control And e.KeyCode = Keys.F8 And btnDelete.Visible = True Then btnDelete_Click(btnDelete, e) : Exit Sub
        If e.KeyCode = Keys.Escape Then
            ' Escape cancels while adding or editing; otherwise it closes the form.
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then btnCancel_Click(btnCancel, e) : Exit Sub
            btnClose_Click(btnClose, e) : Exit Sub
        End If
        Call Fx.HandleNextTAB(sender, e)
        Exit Sub
LOAD_ADD_STATE:
        Call btnAdd_Click(btnAdd, e) : Exit Sub
    End Sub
#End Region
    ''' <summary>
    ''' Remembers the focused row so `SearchMode` can reselect it and load it into the fields.
    ''' </summary>
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count <= 0 Then iRowIndex = -1 : Exit Sub
        If lsvList.FocusedItem Is Nothing Then Exit Sub
        iRowIndex = lsvList.FocusedItem.Index
        Call SearchMode(Me.ActionState)
    End Sub
End Class
