' Maintains a list of code-and-name records through a p_dt_NNGU object, showing its LoadTable rows
' in a list view and copying the selected row into the object and two text boxes. Add and Edit
' switch the form into edit mode. Save checks the code for duplicates, then inserts or updates and
' reloads the list. Delete asks for confirmation, removes the record by ID and reloads. The fields
' ActionState, m_index, dt_Temp and IsDoubleClick are shared by all handlers, and SetActionState
' does nothing until Load has filled the list and set IsDoubleClick.
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.CoreSystem.Variables
Public Class frmNNGU
    ''' <summary>
    ''' The current record. SetActionState refreshes it from the selected row, Save writes the text
    ''' boxes into it, and Delete removes whatever ID was last loaded into it.
    ''' </summary>
    Dim p_dt_NNGU As New bit1TrDoNgoaiNgu
    Dim NAME_AUDIO As String = "ma_mo_ta"
    Dim MA_TABLE As String = "TIEUCHI"
    Dim m_tablename As String = "TIEUCHI"
    Dim DEFAULT_FILTER As String = " Mãtiêu chí"
    Dim m_NAME_FORM As String = "Kiểu"
    Dim m_MenuDelete As String = "Mã"
    ''' <summary>
    ''' The last table loaded. Edit and Delete do nothing while it has no rows.
    ''' </summary>
    Dim dt_Temp As DataTable
    ''' <summary>
    ''' Index of the row to reselect in view mode. A value of -1 means no row.
    ''' </summary>
    Dim m_index As Integer = 0
    ''' <summary>
    ''' Gate for SetActionState. It stays False while the list is being filled, so that the
    ''' selection events raised then are ignored.
    ''' </summary>
    Dim IsDoubleClick As Boolean
#Region "New()"
    Public Sub New()
        MyBase.New()

        'This call is required for the Windows Form designer.
        InitializeComponent()

        'Add any constructor code after InitializeComponent call
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub
#End Region

#Region "SET Object DataBinding"
    ''' <summary>
    ''' Only the code and name are copied. ID_NNGU is left as it was, so in update mode it still
    ''' holds the ID of the row last loaded from the list.
    ''' </summary>
    Private Sub SET_ObjectDataBinding(ByRef p_dt_NNGU As bit1TrDoNgoaiNgu)

        p_dt_NNGU.MA_NNGU = Me.txtMA_DM.Text
        p_dt_NNGU.TEN_NNGU = Me.txtTEN_DM.Text

    End Sub
#End Region

#Region "SetActionState: Thiet lap trang thai su dung form"
    Private Sub SetActionState(ByVal action As Integer)
        If Not IsDoubleClick Then Exit Sub

        Me.ActionState = action
        'Xac dinh trang thai cua Form (Add, Edit, Delete, View)
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then 'Add Or Edit
            Me.SetControlsVisible(False, btnAdd, btnDelete, btnEdit, btnPrint)
            Me.SetControlsVisible(True, btnCancel, btnSave)
            Me.txtTEN_DM.ReadOnly = False
            Me.txtMA_DM.ReadOnly = False
            Me.txtMA_DM.Focus()
            Me.lsvList.Enabled = False
        Else
            'view
            Me.SetControlsVisible(True, btnAdd, btnDelete, btnEdit, btnPrint)
            Me.SetControlsVisible(False, btnCancel, btnSave)
            Me.txtMA_DM.ReadOnly = True
            Me.txtTEN_DM.ReadOnly = True
            Me.lsvList.Enabled = True
        End If

        ' A new object is made so the insert does not carry over the previously selected record's
        ' fields.
        If Me.ActionState = EActionState.actionStateNew Then
            p_dt_NNGU = New bit1TrDoNgoaiNgu
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
            Me.txtMA_DM.Focus()
        Else
            ' Clamps the index after the list shrinks. For example, with m_index 4 and a list cut
            ' to 4 rows, it becomes 3. An empty list gives -1, and then no row is loaded.
            If lsvList.Items.Count <= 0 Then m_index = -1
            If m_index >= lsvList.Items.Count Then m_index = lsvList.Items.Count - 1
            If m_index >= 0 Then
                lsvList.Items(m_index).Selected = True
                lsvList.Items(m_index).Focused = True
                ' Loads the code, name and ID from the DataRow behind the selected item.
                p_dt_NNGU.GETfromDR(CType(lsvList.SelectedInfo, DataRow))
                txtMA_DM.Text = p_dt_NNGU.MA_NNGU
                txtTEN_DM.Text = p_dt_NNGU.TEN_NNGU
            End If
            If Me.ActionState = EActionState.actionStateUpdate Then
                Me.txtMA_DM.Focus()
            Else
                Me.lsvList.Focus()
            End If
        End If

    End Sub
#End Region

#Region "frm_Load"
    Private Sub frmNNGU_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Each entry is "field;header", so the list shows MA_NNGU and TEN_NNGU under these header
        ' texts.
        lsvList.DataColumns = New String() {"MA_NNGU;" & m_MenuDelete, "TEN_NNGU;" & m_NAME_FORM}
        dt_Temp = p_dt_NNGU.LoadTable()
        ActionState = 0

        If dt_Temp.Rows.Count > 0 Then
            lsvList.Fill(dt_Temp)
            lsvList.Select()
            'Tu dong kich hoat ban ghi dau tien
            lsvList.Items(0).Selected = True
        Else 'Truong hop dac biet, du lieu rong
            lsvList.Enabled = False
        End If

        IsDoubleClick = True
        SetActionState(ActionState)

    End Sub
#End Region

#Region "btnCancel_Click"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ActionState = 0
        SetActionState(ActionState)
    End Sub
#End Region

#Region "lsvDanhMuc_SelectedIndexChanged"
    ''' <summary>
    ''' Uses the focused item's index, and reloads the record only while the list has rows.
    ''' </summary>
    Private Sub lsvDanhMuc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count > 0 Then
            If Not lsvList.FocusedItem Is Nothing Then
                m_index = lsvList.FocusedItem.Index
                SetActionState(ActionState)
            End If
        Else 'Truong hop khi xoa du lieu
            m_index = -1
        End If
    End Sub

#End Region

#Region "btnEdit_Click"
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If dt_Temp.Rows.Count > 0 Then
            ActionState = EActionState.actionStateUpdate
            SetActionState(ActionState)
        End If
    End Sub

#End Region

#Region "btnDelete_Click"
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dt_Temp.Rows.Count > 0 Then
            ' Requires that a record has been loaded into p_dt_NNGU.
            If p_dt_NNGU.ID_NNGU > 0 Then
                If ThongBao("Bạn có chắc chắn muốn xóa " & m_MenuDelete & " '" & p_dt_NNGU.TEN_NNGU & "' không?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = DialogResult.Yes Then
                    p_dt_NNGU.Delete(p_dt_NNGU.ID_NNGU)  'Thực hiện xóa dữ liệu
                    ' Marks the owning form through SetReloadState after the data has changed.
                    If Not Me.Owner Is Nothing Then SetReloadState(Me.Owner, True)

                    dt_Temp = p_dt_NNGU.LoadTable()
                    lsvList.Items.Clear()
                    ActionState = 0
                    If dt_Temp.Rows.Count > 0 Then
                        ' Turns the gate off so the selection events raised by Fill do not reload
                        ' the form mid-refill.
                        IsDoubleClick = False
                        lsvList.Fill(dt_Temp)
                        IsDoubleClick = True
                    Else
                        lsvList.Enabled = False
                    End If
                End If
                ' Also runs when the user answers No, which reapplies the current state and
                ' reselects row m_index.
                SetActionState(ActionState)
            End If
        End If
    End Sub
#End Region

#Region "btnAdd_Click"
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ActionState = EActionState.actionStateNew
        SetActionState(ActionState)
    End Sub
#End Region

#Region "btnClose_Click"
    ''' <summary>
    ''' Wired in New through AddHandler rather than Handles, and also called from the F12 key.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        SET_ObjectDataBinding(p_dt_NNGU)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                If p_dt_NNGU.Exist(p_dt_NNGU.MA_NNGU) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = p_dt_NNGU.Insert()
            Case EActionState.actionStateUpdate
                If p_dt_NNGU.Exist(p_dt_NNGU.MA_NNGU, p_dt_NNGU.ID_NNGU) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = p_dt_NNGU.Update()
            Case Else
                Exit Sub
        End Select
        ' A result of zero or less leaves the form in edit mode with the user's input intact.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        dt_Temp = p_dt_NNGU.LoadTable
        lsvList.Items.Clear()
        lsvList.Fill(dt_Temp)
        ' Re-enables the list, which Load or Delete disable when the table was empty.
        lsvList.Enabled = True
        SetActionState(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region "btnPrint_Click"
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    End Sub
#End Region

#Region "frm_Closed"
    ''' <summary>
    ''' Hands focus back to the form that opened this one.
    ''' </summary>
    Private Sub frmNNGU_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Not Me.Owner Is Nothing Then
            Me.Owner.Activate()
        End If
    End Sub
#End Region

#Region "frm_KeyDown"
    Private Sub frmNNGU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Each shortcut works only while its button is visible. F12 saves, F10 closes, Ctrl+F8
        ' deletes, F3 edits and F4 adds. Esc cancels in edit mode and closes otherwise, and any
        ' other key goes to HandleNextTAB.
        If e.KeyCode = Keys.F12 And (btnSave.Visible) Then
            btnSave_Click(btnSave, e)
        ElseIf e.KeyCode = Keys.F10 And btnClose.Visible Then
            btnClose_Click(btnClose, e)
        ElseIf e.Control And e.KeyCode = Keys.F8 And btnDelete.Visible Then
            btnDelete_Click(btnDelete, e)
        ElseIf e.KeyCode = Keys.F3 And btnEdit.Visible Then
            btnEdit_Click(btnEdit, e)
        ElseIf e.KeyCode = Keys.F4 And (btnAdd.Visible) Then
            btnAdd_Click(btnAdd, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
                btnCancel_Click(btnCancel, e)
            Else
                btnClose_Click(btnClose, e)
            End If
        Else
            HandleNextTAB(CType(sender, Form), e)
        End If

    End Sub
#End Region
End Class
