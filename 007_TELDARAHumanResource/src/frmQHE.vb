' Keeps a list of records with a code and a name column, loaded from a bit1LoaiQHGD object into a
' list view, and lets the user add, edit, delete and save them through buttons or function keys.
' On Shown the table is loaded and the list filled; then MoveNext sets the buttons and text boxes
' for the current ActionState and copies the selected row into m_bQHE and the boxes. Save copies
' the boxes back into m_bQHE, rejects a duplicate code, inserts or updates, and reloads the list.
' m_bQHE, m_tblQHE and m_CurrentRowIndex are shared by every handler, and m_HasChanged gates
' whether MoveNext does anything.
Imports TELDARA.CoreLib
Public Class frmQHE
    ''' <summary>
    ''' The record being shown or edited. MoveNext loads the selected row into it, Save writes the
    ''' text boxes into it, and new mode replaces it with a fresh instance.
    ''' </summary>
    Private m_bQHE As New bit1LoaiQHGD
    Private m_VALUEMEMBER As String = "ID_QHE"
    Private m_CheckDetailColumn As String = "CAP_BAC_DT"
    Private m_Level As String = "TT"
    Private m_MA_TT As String = "MA_QHE"
    Private m_DISPLAYMEMBER As String = "TEN_QHE"
    ''' <summary>
    ''' Text placed into the delete confirmation prompt, before the bracketed record name.
    ''' </summary>
    Private m_QHEList As String = "bit1LoaiQHGiaDinh"
    Private m_tblQHE As DataTable
    ''' <summary>
    ''' Index of the list item to reselect. MoveNext clamps it to the last item, or sets it to -1
    ''' when the list is empty.
    ''' </summary>
    Private m_CurrentRowIndex As Integer = 0
    ''' <summary>
    ''' When False, MoveNext returns at once. Delete clears it while refilling the list, so
    ''' refill-time selection changes do not re-run MoveNext.
    ''' </summary>
    Private m_HasChanged As Boolean
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Save is wired here rather than with Handles. F12 in KeyDown calls the same method
        ' directly.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub
#Region "Menu Handlers"
    Private Sub frmQHE_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The code and name columns, MA_QHE and TEN_QHE.
        Me.lsvList.DataColumns = New String() {m_MA_TT, m_DISPLAYMEMBER}
        m_tblQHE = m_bQHE.LoadTable
        Me.ActionState = 0
        If m_tblQHE.Rows.Count > 0 Then
            Me.lsvList.Fill(m_tblQHE)
            Me.lsvList.Select()
            Me.lsvList.Items(0).Selected = True
        Else
            Me.lsvList.Enabled = False
        End If
        ' Must be True here, or the MoveNext call below would exit without setting up buttons and
        ' fields.
        m_HasChanged = True
        Me.MoveNext(Me.ActionState)
    End Sub
#End Region
#Region "Procedure"
    ''' <summary>
    ''' Switches the form between edit mode and view mode. In new mode it clears the boxes and
    ''' stops. Otherwise it clamps the row index, for example 5 with 3 items becomes 2, selects that
    ''' item and copies its row into m_bQHE and the boxes.
    ''' </summary>
    Private Sub MoveNext(ByVal intAction As Integer)
        If Not m_HasChanged Then
            Exit Sub
        End If
        Me.ActionState = intAction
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
            m_bQHE = New bit1LoaiQHGD
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
            Me.txtMA_DM.Focus()
            ' Stops before the row reload, so the fresh object and the empty boxes stay ready for
            ' input.
            Exit Sub
        End If
        If lsvList.Items.Count > 0 Then
            If m_CurrentRowIndex >= lsvList.Items.Count Then
                m_CurrentRowIndex = lsvList.Items.Count - 1
            End If
        Else
            m_CurrentRowIndex = -1
        End If
        If m_CurrentRowIndex >= 0 Then
            Me.lsvList.Items(m_CurrentRowIndex).Selected = True
            Me.lsvList.Items(m_CurrentRowIndex).Focused = True
            ' Fills m_bQHE from the selected DataRow, including the ID that Update and Delete
            ' later use.
            m_bQHE.GETfromDR(CType(Me.lsvList.SelectedInfo, DataRow))
            Me.txtMA_DM.Text = m_bQHE.MA_QHE
            Me.txtTEN_DM.Text = m_bQHE.TEN_QHE
        End If
        If Me.ActionState = EActionState.actionStateUpdate Then
            Me.txtMA_DM.Focus()
        Else
            Me.lsvList.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Copies only the code and name. The ID stays as loaded by MoveNext, so an update targets the
    ''' row last shown.
    ''' </summary>
    Private Sub FillInfoToBusinessObject(ByRef clsTable As bit1LoaiQHGD)
        clsTable.MA_QHE = CStr(Me.txtMA_DM.Text)
        clsTable.TEN_QHE = CStr(Me.txtTEN_DM.Text)
    End Sub

#End Region
#Region "Social Activities"
    Private Sub btnCancel_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        Me.MoveNext(Me.ActionState)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Result of Insert or Update. Zero or less leaves the form in edit mode with no reload.
        Dim i As Integer = 0
        FillInfoToBusinessObject(m_bQHE)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' On a duplicate code a warning shows, the code box is selected, and saving stops
                ' while the form stays in edit mode. The update branch also passes the current ID
                ' to Exist.
                If m_bQHE.Exist(m_bQHE.MA_QHE) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = m_bQHE.Insert()
            Case EActionState.actionStateUpdate
                If m_bQHE.Exist(m_bQHE.MA_QHE, m_bQHE.ID_QHE) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = m_bQHE.Update()
            Case Else
                Exit Sub
        End Select
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        m_tblQHE = m_bQHE.LoadTable
        ' The list is refilled from the reloaded table. m_CurrentRowIndex is kept, so MoveNext
        ' reselects the same position.
        Me.lsvList.Items.Clear()
        Me.lsvList.Fill(m_tblQHE)
        Me.lsvList.Enabled = True
        MoveNext(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region


    Private Sub btnDelete_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnDelete.Click
        If m_tblQHE.Rows.Count > 0 Then
            ' Deletion needs rows in the table and a loaded record whose ID is above zero.
            If m_bQHE.ID_QHE > 0 Then
                If Fx.ThongBao("Bạn có muốn xóa" & m_QHEList & "[" & m_bQHE.TEN_QHE & "]?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
                    m_bQHE.Delete(m_bQHE.ID_QHE)
                    m_tblQHE = m_bQHE.LoadTable
                    Me.lsvList.Items.Clear()
                    Me.ActionState = 0
                    If m_tblQHE.Rows.Count > 0 Then
                        ' Suppresses MoveNext during Fill. It is restored before the explicit
                        ' MoveNext call below.
                        m_HasChanged = False
                        Me.lsvList.Fill(m_tblQHE)
                        m_HasChanged = True
                    Else
                        Me.lsvList.Enabled = False
                    End If
                End If
                ' Runs whether or not the user confirmed, returning the form to view mode.
                Me.MoveNext(Me.ActionState)
                If Me.Owner IsNot Nothing Then
                    ' Flags the owner form to reload, so it can pick up the change.
                    Fx.SetReloadState(Me.Owner, True)
                End If
            End If
        End If
    End Sub
    Private Sub btnAdd_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        Me.MoveNext(Me.ActionState)
    End Sub
    Private Sub btnEdit_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnEdit.Click
        ' Edit mode is entered only when there is at least one row to edit.
        If m_tblQHE.Rows.Count > 0 Then
            Me.ActionState = EActionState.actionStateUpdate
            Me.MoveNext(Me.ActionState)
        End If
    End Sub
    Private Sub btnPrint_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnPrint.Click
    End Sub
    Private Sub frmQHE_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Shortcuts act only while their button is visible: F12 saves, F10 closes, Ctrl+F8 deletes, F3
    ''' adds and F4 edits. Escape cancels in new or update mode, and closes otherwise. Any other key
    ''' goes to HandleNextTAB.
    ''' </summary>
    Private Sub frmQHE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 And Me.btnSave.Visible Then
            Me.btnSave_Click(Me.btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And Me.btnClose.Visible Then
            Me.btnClose_Click(Me.btnClose, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And Me.btnDelete.Visible Then
            Me.btnDelete_Click(Me.btnDelete, e)
        ElseIf e.KeyCode = Keys.F3 And Me.btnAdd.Visible Then
            Me.btnAdd_Click(Me.btnAdd, e)
        ElseIf e.KeyCode = Keys.F4 And Me.btnEdit.Visible Then
            Me.btnEdit_Click(Me.btnEdit, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                Me.btnCancel_Click(Me.btnCancel, e)
            Else
                Me.btnClose_Click(Me.btnClose, e)
            End If
        Else
            TELDARA.CoreLib.Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub
    ''' <summary>
    ''' Records the focused item's index and reloads the fields through MoveNext, keeping the
    ''' current ActionState.
    ''' </summary>
    Private Sub BoQHE_ItemChanged(ByVal sender As Object, ByVal i As EventArgs) Handles lsvList.SelectedIndexChanged
        If Me.lsvList.Items.Count > 0 Then
            If Me.lsvList.FocusedItem IsNot Nothing Then
                m_CurrentRowIndex = Me.lsvList.FocusedItem.Index
                Me.MoveNext(Me.ActionState)
            End If
        Else
            ' Marks no selection, so MoveNext skips loading a row.
            m_CurrentRowIndex = -1
        End If
    End Sub


End Class
