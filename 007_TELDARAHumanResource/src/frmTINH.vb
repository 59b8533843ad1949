' A maintenance form for the province/city list: it loads rows through TinhThanhPhoClass into a
' list view, shows the selected row in two text boxes, and lets the user add, edit, delete and
' save. ActionState holds the mode, and each handler sets it and then calls RefreshControls, which
' sets buttons, text boxes and the list to match. m_Tinh is the current record shared by all
' handlers: RefreshControls fills it from the selected row or resets it for a new entry, and
' GetData copies the text boxes into it before saving. m_Loaded stays False until the first load
' ends, so RefreshControls does nothing before then.
Imports TELDARA.CoreLib
Imports TELDARA.Dictionary

Public Class frmTINH
    Inherits TELDARA.CoreLib.FormBase16

#Region " Declare Variables & Objects "
    ''' <summary>
    ''' Current record. Its ID_TINH comes from the last row imported, and delete and update act on
    ''' that ID.
    ''' </summary>
    Private m_Tinh As TinhThanhPhoClass = New TinhThanhPhoClass
    Private m_TableName As String = "TINH_THANH_PHO"
    Private m_MaColumn As String = "MA_TINH"
    Private m_TenColumn As String = "TEN_TINH"
    Private m_MaCaption As String = "Mã tỉnh"
    Private m_TenCaption As String = "Tên tỉnh"
    Private m_ObjectName As String = "tỉnh/thành phố"
    Private m_Table As DataTable
    ''' <summary>
    ''' Index of the selected list row. It is -1 when the list is empty, and RefreshControls keeps
    ''' it inside the item count.
    ''' </summary>
    Private m_CurrentIndex As Integer = 0
    Private m_Loaded As Boolean
#End Region

    ''' <summary>
    ''' Hàm tạo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        'This call is required by the Windows Form Designer.
        Call InitializeComponent()

        ' btnSave_Click has no Handles clause, so this line is what connects it to the button. The
        ' F12 key also calls it directly.
        AddHandler btnSave.Click, AddressOf btnSave_Click

    End Sub

    Private Sub RefreshControls(ByVal state As Integer)
        If Not m_Loaded Then
            Exit Sub
        End If
        ActionState = state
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

        ' New mode resets the record and clears the boxes, then returns before the selection step
        ' below, so the selected row does not fill the blank entry.
        If ActionState = EActionState.actionStateNew Then
            m_Tinh = New TinhThanhPhoClass
            txtMA_DM.Clear()
            txtTEN_DM.Clear()
            txtMA_DM.Focus()
            Exit Sub
        End If

        ' Keeps the index in range after rows are removed. For example, with 3 items left and an
        ' index of 3, the next check lowers it to 2.
        If lsvList.Items.Count <= 0 Then
            m_CurrentIndex = -1
        End If
        If m_CurrentIndex >= lsvList.Items.Count Then
            m_CurrentIndex = lsvList.Items.Count - 1
        End If
        If m_CurrentIndex >= 0 Then
            lsvList.Items(m_CurrentIndex).Selected = True
            lsvList.Items(m_CurrentIndex).Focused = True
            ' Importing the selected row keeps m_Tinh, and so the ID used by delete and update, in
            ' step with what is shown.
            m_Tinh.ImportFromDR(CType(lsvList.SelectedInfo, DataRow))
            txtMA_DM.Text = m_Tinh.MA_TINH
            txtTEN_DM.Text = m_Tinh.TEN_TINH
        End If

        If ActionState = EActionState.actionStateUpdate Then
            txtMA_DM.Focus()
        Else
            lsvList.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Copies only the code and name. ID_TINH stays as set by the last import, and ExistExID and
    ''' Update depend on it.
    ''' </summary>
    Private Sub GetData(ByRef item As TinhThanhPhoClass)
        item.MA_TINH = Me.txtMA_DM.Text
        item.TEN_TINH = Me.txtTEN_DM.Text
    End Sub

    ''' <summary>
    ''' Hàm load dữ liệu
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmTINH_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Each entry is "column;caption", for example "MA_TINH;Mã tỉnh".
        Me.lsvList.DataColumns = New String() {m_MaColumn & ";" & m_MaCaption, m_TenColumn & ";" & m_TenCaption}
        m_Table = m_Tinh.LoadTable()
        ' The handlers set ActionState to 0 to leave new or update mode. Cancel and Escape rely on
        ' 0 being neither.
        ActionState = 0
        ' If there are no rows, the list is disabled and RefreshControls leaves the index at -1,
        ' so the boxes stay empty.
        If m_Table.Rows.Count > 0 Then
            Me.lsvList.Fill(m_Table)
            Me.lsvList.Select()
            Me.lsvList.Items(0).Selected = True
        Else
            Me.lsvList.Enabled = False
        End If
        ' Set only after the list is filled, so refreshes that a selection change triggers before
        ' this point are skipped.
        m_Loaded = True
        RefreshControls(ActionState)
    End Sub

    Private Sub frmTINH_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If MyBase.Owner IsNot Nothing Then
            MyBase.Owner.Activate()
        End If
    End Sub

#Region "XU LY PHIM NONG - TOOL BAR"
    ''' <summary>
    ''' Hàm add new
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ActionState = EActionState.actionStateNew
        RefreshControls(ActionState)
    End Sub

    ''' <summary>
    ''' Hàm edit
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Edit is ignored when the table has no rows.
        If m_Table.Rows.Count <= 0 Then
            Exit Sub
        End If
        ActionState = EActionState.actionStateUpdate
        RefreshControls(ActionState)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ActionState = 0
        RefreshControls(ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If m_Table.Rows.Count <= 0 Then
            Exit Sub
        End If
        ' A record without a positive ID has nothing stored to delete.
        If m_Tinh.ID_TINH <= 0 Then
            Exit Sub
        End If
        If Fx.ThongBao("Bạn có thực sự muốn xóa " & m_ObjectName & ": " & m_Tinh.TEN_TINH & " ?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
            m_Tinh.Delete(0)
            ' Marks the owner form for reload, so it can pick up the removed row.
            If MyBase.Owner IsNot Nothing Then
                Fx.SetReloadState(MyBase.Owner, True)
            End If
            m_Table = m_Tinh.LoadTable()
            Me.lsvList.Items.Clear()
            ActionState = 0
            If m_Table.Rows.Count > 0 Then
                ' m_Loaded is cleared while the list is refilled, so RefreshControls does nothing
                ' until the fill is complete.
                m_Loaded = False
                Me.lsvList.Fill(m_Table)
                m_Loaded = True
            Else
                Me.lsvList.Enabled = False
            End If
        End If
        ' Runs whether or not the user confirmed, and puts the form back into browse display.
        RefreshControls(ActionState)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        GetData(m_Tinh)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' On a duplicate code, the message is shown, the code box is selected, and the
                ' form stays in new mode with the entered values.
                If m_Tinh.Exist(m_Tinh.MA_TINH) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = m_Tinh.Insert()
            Case EActionState.actionStateUpdate
                ' ExistExID leaves out the record's own ID, so keeping an unchanged code does not
                ' count as a duplicate.
                If m_Tinh.ExistExID(m_Tinh.MA_TINH, m_Tinh.ID_TINH) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = m_Tinh.Update()
            Case Else
                Exit Sub
        End Select
        ' A result of zero or less counts as a failed save. The form then stays in edit mode and
        ' keeps the entered values.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        m_Table = m_Tinh.LoadTable
        Me.lsvList.Items.Clear()
        Me.lsvList.Fill(m_Table)
        ' Re-enables the list in case it was disabled while the table was empty.
        Me.lsvList.Enabled = True
        RefreshControls(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmTINH_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Each shortcut works only while its button is visible, so the keys follow the current
        ' mode. F12 saves, F10 closes, Ctrl+F8 deletes, F3 edits and F4 adds.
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
            ' In new or update mode, Escape cancels the entry. Otherwise it closes the form.
            If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
                btnCancel_Click(btnCancel, e)
            Else
                btnClose_Click(btnClose, e)
            End If
        Else
            ' Other keys go to Fx.HandleNextTAB.
            Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If Me.lsvList.Items.Count > 0 Then
            ' FocusedItem can be Nothing while the selection changes. In that case the stored
            ' index is left as it is.
            If Me.lsvList.FocusedItem Is Nothing Then
                Exit Sub
            End If
            m_CurrentIndex = Me.lsvList.FocusedItem.Index
            RefreshControls(ActionState)
        Else
            m_CurrentIndex = -1
        End If
    End Sub

#End Region

    'để trống đã bỏ xử lý => chưa dùng
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    End Sub
End Class
