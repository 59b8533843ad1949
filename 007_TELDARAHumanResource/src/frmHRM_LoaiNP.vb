' A form for browsing and editing one table of records, each a code and a name, through a
' bit1LoaiNghiPhep object whose LoadTable result fills lsvList. ActionState switches the form
' between browsing and editing (New or Update), and ControlStateChange applies that state to the
' buttons and text boxes and loads the selected row into objLC. Save checks the code for
' duplicates, then calls Insert or Update; Delete asks for confirmation. After either, the table
' is reloaded and the list refilled. CurID and Busy are shared between the selection handler and
' ControlStateChange.
Imports TELDARA.CoreLib

Public Class frmHRM_LoaiNP

    ''' <summary>
    ''' Holds the record on screen: ControlStateChange fills it from the selected row, GetInputs
    ''' copies the text boxes into it, and its ID_LOAI_NP is what Delete and ExistExID use.
    ''' </summary>
    Private objLC As bit1LoaiNghiPhep = New bit1LoaiNghiPhep()
    Private CODE_MODULE As String = ""
    Private CODE_NGOAI_TE_MAC_DINH As String = ""
    Private CODE_TINH_TRANG As String = ""
    Private FormCaption As String = "Mã loại nghỉ phép"
    Private ThongBao As String = "Tên loại nghỉ phép"
    Private ThongBaoLoi As String = ""
    Private dt As DataTable
    ''' <summary>
    ''' Index of the selected list item, or -1 when the list is empty; ControlStateChange clamps it
    ''' into range before use.
    ''' </summary>
    Private CurID As Integer = 0
    ''' <summary>
    ''' While False, ControlStateChange does nothing; it becomes True only once the form is shown,
    ''' and Delete clears it around Fill so selection events raised by refilling are ignored.
    ''' </summary>
    Private Busy As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' btnSave has no Handles clause, so this line and the F12 key are the only ways Save runs.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub

#Region "Helper function & sub"
    Private Sub ControlStateChange(ByVal state As Integer)
        If Not Busy Then Exit Sub
        Me.ActionState = state
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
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

        ' New mode starts from a fresh object, so the save works on an empty record rather than
        ' the one previously selected.
        If Me.ActionState = EActionState.actionStateNew Then
            objLC = New bit1LoaiNghiPhep()
            txtMA_DM.Clear()
            txtTEN_DM.Clear()
            txtMA_DM.Focus()
            Exit Sub
        End If

        ' Example: CurID is 4 and a delete leaves 3 items, so CurID becomes 2 and the last row is
        ' shown; with no items it becomes -1 and nothing is loaded.
        If Not (lsvList.Items.Count > 0) Then
            CurID = -1
        End If
        If Not (CurID < lsvList.Items.Count) Then
            CurID = lsvList.Items.Count - 1
        End If
        If CurID >= 0 Then
            lsvList.Items(CurID).Selected = True
            lsvList.Items(CurID).Focused = True
            ' SelectedInfo is read only after the item is selected on the line above, so it refers
            ' to the CurID row.
            objLC.ImportFromDR(CType(lsvList.SelectedInfo, DataRow))
            txtMA_DM.Text = objLC.MA_LOAI_NP
            txtTEN_DM.Text = objLC.TEN_LOAI_NP
        End If
        If Me.ActionState = EActionState.actionStateUpdate Then
            txtMA_DM.Focus()
        Else
            lsvList.Focus()
        End If
    End Sub

    Private Sub GetInputs(ByRef objLC As bit1LoaiNghiPhep)
        objLC.MA_LOAI_NP = txtMA_DM.Text
        objLC.TEN_LOAI_NP = txtTEN_DM.Text
    End Sub

#End Region

#Region "Form Event"

    ''' <summary>
    ''' Runs on Shown. Busy is set True only after the list is filled, so the first
    ''' ControlStateChange call applies browse state with CurID 0, the first row.
    ''' </summary>
    Private Sub frmHRM_LoaiNP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        lsvList.DataColumns = New String() {"MA_LOAI_NP;" & FormCaption, "TEN_LOAI_NP;" & ThongBao}
        dt = objLC.LoadTable()
        Me.ActionState = 0
        If dt.Rows.Count > 0 Then
            lsvList.Fill(dt)
            lsvList.Select()
            lsvList.Items(0).Selected = True
        Else
            lsvList.Enabled = False
        End If
        Busy = True
        ControlStateChange(Me.ActionState)
    End Sub

    Private Sub frmHRM_LoaiNP_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    End Sub

    Private Sub frmHRM_LoaiNP_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub

#End Region

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        ControlStateChange(Me.ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Editing needs an existing row to edit.
        If dt.Rows.Count > 0 Then
            Me.ActionState = EActionState.actionStateUpdate
            ControlStateChange(Me.ActionState)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        ControlStateChange(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dt.Rows.Count <= 0 Then Exit Sub
        ' An ID of zero or less means no stored record is loaded, so there is nothing to delete.
        ' Button2 makes No the default answer.
        If objLC.ID_LOAI_NP <= 0 Then Exit Sub
        If Fx.ThongBao("" & ThongBaoLoi & ":" & objLC.TEN_LOAI_NP & "", _
            System.Windows.Forms.MessageBoxButtons.YesNo, _
            System.Windows.Forms.MessageBoxIcon.Question, _
            System.Drawing.ContentAlignment.MiddleLeft, _
            "", eDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            objLC.Delete(objLC.ID_LOAI_NP)
            ' CurID is kept, and the ControlStateChange call at the end clamps it if the deleted
            ' row was last.
            dt = objLC.LoadTable()
            lsvList.Items.Clear()
            Me.ActionState = 0
            If dt.Rows.Count > 0 Then
                Busy = False
                lsvList.Fill(dt)
                Busy = True
            Else
                lsvList.Enabled = False
            End If
            If Me.Owner IsNot Nothing Then
                ' Marks the owning form for reload through Fx.SetReloadState, because the data it
                ' shows may now be stale.
                Fx.SetReloadState(Me.Owner, True)
            End If
        End If
        ' Also runs when the user answers No, so the browse view is refreshed either way.
        ControlStateChange(Me.ActionState)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        GetInputs(objLC)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                If objLC.Exist(objLC.MA_LOAI_NP) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = objLC.Insert()
            Case EActionState.actionStateUpdate
                ' ExistExID leaves out the record's own ID, so saving an unchanged code is not
                ' reported as a duplicate.
                If objLC.ExistExID(objLC.MA_LOAI_NP, objLC.ID_LOAI_NP) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = objLC.Update()
            Case Else
                Exit Sub
        End Select
        ' A zero or negative result keeps the form in edit mode with the typed values intact.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        dt = objLC.LoadTable
        lsvList.Items.Clear()
        lsvList.Fill(dt)
        ' Re-enabled because the list may have been disabled while the table was empty.
        lsvList.Enabled = True
        ControlStateChange(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region " Event in Form "
    Private Sub frmHRM_LoaiNP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F12 saves only while editing (Add hidden). F10, F8, F3 and F4 work only while browsing
        ' (Cancel hidden). Escape cancels an edit or else closes the form. Every other key goes to
        ' Fx.HandleNextTAB.
        If e.KeyCode = System.Windows.Forms.Keys.F12 And Not btnAdd.Visible Then
            btnSave_Click(btnSave, e)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F10 And Not btnCancel.Visible Then
            btnClose_Click(btnClose, e)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F8 And Not btnCancel.Visible Then
            btnDelete_Click(btnDelete, e)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F3 And Not btnCancel.Visible Then
            btnEdit_Click(btnEdit, e)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F4 And Not btnCancel.Visible Then
            btnAdd_Click(btnAdd, e)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                btnCancel_Click(btnCancel, e)
            Else
                btnClose_Click(btnClose, e)
            End If
        Else
            Fx.HandleNextTAB(CType(sender, System.Windows.Forms.Form), e)
        End If
    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count > 0 Then
            ' The event can fire with no focused item, for example while the selection is
            ' changing; that case is ignored.
            If lsvList.FocusedItem Is Nothing Then Exit Sub
            CurID = lsvList.FocusedItem.Index
            ControlStateChange(Me.ActionState)
        Else
            CurID = -1
        End If
    End Sub
#End Region

End Class
