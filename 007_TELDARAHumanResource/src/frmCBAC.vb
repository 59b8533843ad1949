' Maintains a list of records held by bit1CapBac, each with a code and a name, in a list view with
' two text boxes for editing. On Shown the table is loaded into lsvList. Each action sets
' ActionState and calls ApplyActionState, which shows the matching buttons, locks or unlocks the
' boxes and the list, and reloads the boxes from the selected row. m_dc is the shared current
' record: a selection copies a row into it, AcceptData copies the boxes into it before Insert or
' Update, and Delete uses its ID. Function keys mirror the buttons.
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.PublicFunction
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.SystemLib
Imports TELDARA.Controls

Public Class frmCBAC
    Inherits TELDARA.CoreLib.FormBase16

    Private m_dc As bit1CapBac = New bit1CapBac
    Private strID_CV As String = "ID CĂN BẬC"
    Private strMA_CV As String = "MA_CBAC"
    Private strTEN_CV As String = "TEN_CBAC"
    Private strTIEU_DE_MA As String = "Mã căn bậc"
    Private strTIEU_DE_TEN As String = "Tên căn bậc"
    Private strTEN_MUC As String = "mục"
    Private dtList As DataTable
    ''' <summary>
    ''' Index of the last focused list item, used to reselect a row after a refresh; -1 means the
    ''' list is empty.
    ''' </summary>
    Private PreviousIndex As Integer = 0
    ''' <summary>
    ''' Stays False until the first load in Shown finishes, and is briefly False while the list is
    ''' refilled after a delete, so ApplyActionState ignores selection events raised meanwhile.
    ''' </summary>
    Private blnAuto As Boolean

    Sub New()
        MyBase.New()
        InitializeComponent()
        ' Save is wired here rather than with Handles; F12 also calls SaveRecord directly.
        AddHandler btnSave.Click, AddressOf SaveRecord
    End Sub

    Private Sub ApplyActionState(ByVal pState As Integer)
        If Not blnAuto Then Exit Sub

        Me.ActionState = pState
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            SetControlsVisible(False, btnAdd, btnDelete, btnEdit, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(True, btnCancel, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtTEN_DM.ReadOnly = False
            txtMA_DM.ReadOnly = False
            txtMA_DM.Focus()
            ' The list is disabled while editing because a selection change would run
            ' ApplyActionState and load another row into m_dc over the entries being typed.
            lsvList.Enabled = False
        Else
            SetControlsVisible(True, btnAdd, btnDelete, btnEdit, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(False, btnCancel, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtMA_DM.ReadOnly = True
            txtTEN_DM.ReadOnly = True
            lsvList.Enabled = True
        End If

        If Me.ActionState = EActionState.actionStateNew Then
            ' A fresh object means an insert does not carry the ID or values of the row selected
            ' before.
            m_dc = New bit1CapBac
            txtMA_DM.Clear()
            txtTEN_DM.Clear()
            txtMA_DM.Focus()
            Exit Sub
        End If

        ' Keeps PreviousIndex in range after the list shrinks, for example after a delete. An
        ' empty list gives -1, clears the boxes and resets m_dc, and index 4 in a list of 4 items
        ' becomes 3.
        If lsvList.Items.Count <= 0 Then
            PreviousIndex = -1
            m_dc = New bit1CapBac
            txtMA_DM.Clear()
            txtTEN_DM.Clear()
        End If
        If PreviousIndex >= lsvList.Items.Count Then
            PreviousIndex = lsvList.Items.Count - 1
        End If
        If PreviousIndex >= 0 Then
            lsvList.Items(PreviousIndex).Selected = True
            lsvList.Items(PreviousIndex).Focused = True
            ' Copies the selected row into m_dc, so m_dc's ID is the one Edit, Save and Delete
            ' work on.
            m_dc.GETfromDR(CType(lsvList.SelectedInfo, DataRow))
            txtMA_DM.Text = m_dc.MA_CBAC
            txtTEN_DM.Text = m_dc.TEN_CBAC
        End If

        ' In update mode the focus stays on the code box; in browse mode it moves to the list.
        If Me.ActionState = EActionState.actionStateUpdate Then
            txtMA_DM.Focus()
            Exit Sub
        End If
        lsvList.Focus()
    End Sub

    Private Sub AcceptData(ByRef pobjCV As bit1CapBac)
        pobjCV.MA_CBAC = txtMA_DM.Text
        pobjCV.TEN_CBAC = txtTEN_DM.Text
    End Sub

    Private Sub frmCBAC_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Each entry is a "column;caption" pair, such as "MA_CBAC;Mã căn bậc".
        lsvList.DataColumns = New String() {strMA_CV & ";" & strTIEU_DE_MA, strTEN_CV & ";" & strTIEU_DE_TEN}
        dtList = m_dc.LoadTable
        ' 0 is the browse state, the Else branch in ApplyActionState.
        Me.ActionState = 0
        If dtList.Rows.Count > 0 Then
            lsvList.Fill(dtList)
            lsvList.Select()
            ' The selection event this raises does nothing yet because blnAuto is False; the call
            ' below then loads row 0, since PreviousIndex starts at 0.
            lsvList.Items(0).Selected = True
        Else
            lsvList.Enabled = False
        End If
        blnAuto = True
        ApplyActionState(Me.ActionState)
    End Sub

    Private Sub frmCBAC_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub

    Private Sub AddRecord(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        ApplyActionState(Me.ActionState)
    End Sub

    Private Sub EditRecord(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Edit needs at least one loaded row.
        If dtList.Rows.Count > 0 Then
            Me.ActionState = EActionState.actionStateUpdate
            ApplyActionState(Me.ActionState)
        End If
    End Sub

    Private Sub CancelRecord(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        ApplyActionState(Me.ActionState)
    End Sub

    Private Sub DeleteRecord(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dtList.Rows.Count <= 0 Then Exit Sub
        ' Deletes only when m_dc holds a positive ID.
        If m_dc.ID_CBAC <= 0 Then Exit Sub

        If TELDARA.CoreLib.Fx.ThongBao("Bạn có chắc chắn xóa " & strTEN_MUC & " """ & m_dc.TEN_CBAC & """ không ?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            m_dc.Delete(m_dc.ID_CBAC)
            If Me.Owner IsNot Nothing Then
                TELDARA.CoreLib.Fx.SetReloadState(Me.Owner, True)
            End If
            dtList = m_dc.LoadTable
            lsvList.Items.Clear()
            Me.ActionState = 0
            If dtList.Rows.Count > 0 Then
                ' Filling with blnAuto off stops selection events from running ApplyActionState
                ' mid-refill. The call below then reselects through the clamp. For example,
                ' deleting index 3 of 4 rows leaves 3 rows, so 3 becomes 2.
                blnAuto = False
                lsvList.Fill(dtList)
                blnAuto = True
            Else
                lsvList.Enabled = False
            End If
        End If

        ' Also runs when the user answers No, which redraws the browse view with the same
        ' selection.
        ApplyActionState(Me.ActionState)
    End Sub

    Private Sub SaveRecord(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        AcceptData(m_dc)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' A new code must not exist at all. An update excludes the record's own ID, so it
                ' can keep its current code.
                If m_dc.Exist(m_dc.MA_CBAC) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = m_dc.Insert()
            Case EActionState.actionStateUpdate
                If m_dc.Exist(m_dc.MA_CBAC, m_dc.ID_CBAC) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = m_dc.Update()
            Case Else
                Exit Sub
        End Select
        ' A failed insert or update keeps the form in edit mode with the typed values intact.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        dtList = m_dc.LoadTable
        lsvList.Items.Clear()
        ' After a save the list is refilled, and the current PreviousIndex reselects a row.
        lsvList.Fill(dtList)
        lsvList.Enabled = True
        ApplyActionState(Me.ActionState)
    End Sub

    Private Sub CloseForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmCBAC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Each shortcut works only while its button is visible, so F12 saves only in new or update
        ' mode.
        If e.KeyCode = Keys.F12 And Me.btnSave.Visible Then
            SaveRecord(Me.btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And Me.btnClose.Visible Then
            CloseForm(Me.btnClose, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And Me.btnDelete.Visible Then
            DeleteRecord(Me.btnDelete, e)
        ElseIf e.KeyCode = Keys.F3 And Me.btnEdit.Visible Then
            EditRecord(Me.btnEdit, e)
        ElseIf e.KeyCode = Keys.F4 And Me.btnAdd.Visible Then
            AddRecord(Me.btnAdd, e)
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape cancels an edit in progress, otherwise closes the form.
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                CancelRecord(Me.btnCancel, e)
            Else
                CloseForm(Me.btnClose, e)
            End If
        Else
            ' Other keys go to HandleNextTAB. sender is the form itself because this is the form's
            ' own KeyDown event.
            TELDARA.CoreLib.Fx.HandleNextTAB(CType(sender, System.Windows.Forms.Form), e)
        End If
    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count > 0 Then
            If lsvList.FocusedItem IsNot Nothing Then
                ' FocusedItem is used rather than the selection event's data; with no focused item
                ' nothing changes.
                PreviousIndex = lsvList.FocusedItem.Index
                ApplyActionState(Me.ActionState)
            End If
        Else
            ' An empty list sets PreviousIndex to -1, so ApplyActionState selects nothing.
            PreviousIndex = -1
        End If
    End Sub

    Private Sub PrintRecord(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    End Sub

End Class
