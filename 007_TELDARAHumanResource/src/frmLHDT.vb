' Maintains one code/name list through bit1LoaiHinhDaoTao. The form loads its table into lsvList,
' and Add, Edit, Save, Cancel and Delete set ActionState, which SetState turns into button
' visibility, text box locking and the loaded record. m_Dictionary holds the record on screen:
' SetState fills it from the selected row, GetData copies the text boxes back into it before
' saving, and its ID drives Delete. After a successful save or delete the table is reloaded and
' the list refilled. bCancelDelete stays False until the form is shown and is cleared while the
' list refills after a delete, so selection events raised meanwhile do not run SetState.
Imports TELDARA.CoreSystem.SystemService
Imports TELDARA.Dictionary.DMUC
Imports TELDARA.CoreLib
Imports TELDARA.CoreSystem
Imports TELDARA.Controls

Partial Public Class frmLHDT
    Inherits FormBase16

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' btnSave_Click has no Handles clause, so this line is what connects the Save button's
        ' click to it.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub

#End Region

#Region "Declaration"
    ''' <summary>
    ''' SetState fills this record from the selected row and replaces it with a new instance in New
    ''' mode; Save and Delete act on it.
    ''' </summary>
    Private m_Dictionary As bit1LoaiHinhDaoTao = New bit1LoaiHinhDaoTao
    Dim CAPTION_CODE As String = ""
    Dim CAPTION_NAME As String = ""
    Dim EN_CAPTION_CODE As String = ""
    ''' <summary>
    ''' Used as the MA_LHDT column header in frmLHDT_Shown, and CONDITION_OPTIONAL below is the
    ''' TEN_LHDT header.
    ''' </summary>
    Dim EN_CAPTION_NAME As String = "Mã loại hình"
    Dim CONDITION_OPTIONAL As String = "Tên loại hình"
    Dim DEFAULT_CONDITION As String = ""
    Dim dt_DanhMuc As DataTable
    ''' <summary>
    ''' The row SetState reselects; it starts at 0 so the first row is loaded when the form is
    ''' shown.
    ''' </summary>
    Dim iSelectIndex As Integer = 0

#End Region

#Region "Thủ tục tự tạo"

    Private Sub SetState(ByVal iAction As Integer)
        ' Returns at once while bCancelDelete is False, which holds before frmLHDT_Shown finishes
        ' and while btnDelete_Click refills the list.
        If Not bCancelDelete Then Exit Sub
        ActionState = iAction
        If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
            ' In New or Update mode only Save and Cancel show and the list is disabled, so the
            ' selection cannot change under an edit.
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

        If ActionState = EActionState.actionStateNew Then
            ' A fresh instance keeps Insert from carrying the ID or values of the previously shown
            ' record, and returning here skips reloading from the list.
            m_Dictionary = New bit1LoaiHinhDaoTao
            txtMA_DM.Clear()
            txtTEN_DM.Clear()
            txtMA_DM.Focus()
            Exit Sub
        End If

        ' Clamps the saved index to the refilled list: with 3 rows left after deleting the row at
        ' index 3, it becomes 2. An empty list gives -1 and leaves the boxes unchanged.
        If lsvList.Items.Count <= 0 Then iSelectIndex = -1
        If iSelectIndex >= lsvList.Items.Count Then iSelectIndex = lsvList.Items.Count - 1
        If iSelectIndex >= 0 Then
            lsvList.Items(iSelectIndex).Selected = True
            lsvList.Items(iSelectIndex).Focused = True
            m_Dictionary.GETfromDR(lsvList.SelectedInfo)
            txtMA_DM.Text = m_Dictionary.MA_LHDT
            txtTEN_DM.Text = m_Dictionary.TEN_LHDT
        End If

        ' Update keeps the loaded values and focuses the code box, and any other state ends with
        ' focus on the list.
        If ActionState = EActionState.actionStateUpdate Then
            txtMA_DM.Focus()
            Exit Sub
        End If
        lsvList.Focus()
    End Sub

    ''' <summary>
    ''' Called by btnSave_Click before the duplicate check and the Insert or Update.
    ''' </summary>
    Private Sub GetData(ByRef e As bit1LoaiHinhDaoTao)
        e.MA_LHDT = txtMA_DM.Text
        e.TEN_LHDT = txtTEN_DM.Text
    End Sub
#End Region

#Region "Dữ liệu"
    Private Sub frmLHDT_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        lsvList.DataColumns = New String() {"MA_LHDT;" & EN_CAPTION_NAME, "TEN_LHDT;" & CONDITION_OPTIONAL}
        dt_DanhMuc = m_Dictionary.LoadTable()
        ' SetState treats 0 as the browse state, its Else branch.
        ActionState = 0
        If dt_DanhMuc.Rows.Count > 0 Then
            lsvList.Fill(dt_DanhMuc)
            lsvList.Select()
            ' This selection raises SelectedIndexChanged, but SetState is still blocked because
            ' bCancelDelete is False. The explicit call below then loads the row at index 0.
            lsvList.Items(0).Selected = True
        Else
            lsvList.Enabled = False
        End If
        bCancelDelete = True
        SetState(ActionState)
    End Sub

    Private Sub frmLHDT_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub
#End Region

#Region "Nút nhấn"

    'Add, Update and Insert
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ActionState = EActionState.actionStateNew
        SetState(ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Edit and Delete do nothing on an empty table.
        If dt_DanhMuc.Rows.Count <= 0 Then Exit Sub
        ActionState = EActionState.actionStateUpdate
        SetState(ActionState)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ActionState = 0
        SetState(ActionState)
    End Sub

    Private bCancelDelete As Boolean
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dt_DanhMuc.Rows.Count <= 0 Then Exit Sub
        ' An ID of 0 or less means no stored record is loaded, as after New.
        If m_Dictionary.ID_LHDT <= 0 Then Exit Sub
        If Fx.ThongBao("" & DEFAULT_CONDITION & "" & m_Dictionary.TEN_LHDT & "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            ' Declining reruns SetState in the current state, which reselects and reloads the
            ' current row.
            SetState(ActionState)
            Exit Sub
        End If

        m_Dictionary.Delete(m_Dictionary.ID_LHDT)
        If Me.Owner IsNot Nothing Then Fx.SetReloadState(Me.Owner, True)

        dt_DanhMuc = m_Dictionary.LoadTable()
        lsvList.Items.Clear()
        ActionState = 0
        If dt_DanhMuc.Rows.Count > 0 Then
            ' Fill raises selection events, and clearing the flag stops them from running
            ' SetState. SetState then runs once below with the clamped index.
            bCancelDelete = False
            lsvList.Fill(dt_DanhMuc)
            bCancelDelete = True
        Else
            lsvList.Enabled = False
        End If
        SetState(ActionState)
    End Sub

#End Region

#Region "Keyboard"

    Private Sub frmLHDT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Each shortcut fires only when its button is visible, so the keys follow the mode
        ' SetState sets: F12 saves, F10 closes, Ctrl+F8 deletes, F3 edits and F4 adds.
        If e.KeyCode = Keys.F12 And btnSave.Visible Then
            btnSave_Click(btnSave, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.F10 And btnClose.Visible Then
            btnClose_Click(btnClose, e)
            Exit Sub
        End If
        If e.Control And e.KeyCode = Keys.F8 And btnDelete.Visible Then
            btnDelete_Click(btnDelete, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.F3 And btnEdit.Visible Then
            btnEdit_Click(btnEdit, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.F4 And btnAdd.Visible Then
            btnAdd_Click(btnAdd, e)
            Exit Sub
        End If
        ' Escape cancels an edit in progress and otherwise closes the form.
        If e.KeyCode = Keys.Escape Then
            If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
                btnCancel_Click(btnCancel, e)
                Exit Sub
            End If
            btnClose_Click(btnClose, e)
            Exit Sub
        End If

        ' Any other key goes to Fx.HandleNextTAB with the form.
        Fx.HandleNextTAB(CType(sender, Form), e)
    End Sub
#End Region

#Region "Controls"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        GetData(m_Dictionary)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' New checks the code alone, while Update checks it together with the record's own
                ' ID. A match shows a message, selects the code box and leaves the form in edit
                ' mode.
                If m_Dictionary.Exist(m_Dictionary.MA_LHDT) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = m_Dictionary.Insert()
            Case EActionState.actionStateUpdate
                If m_Dictionary.Exist(m_Dictionary.MA_LHDT, m_Dictionary.ID_LHDT) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = m_Dictionary.Update()
            Case Else
                Exit Sub
        End Select
        ' A result of 0 or less keeps the form in edit mode with the typed values.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        dt_DanhMuc = m_Dictionary.LoadTable
        lsvList.Items.Clear()
        lsvList.Fill(dt_DanhMuc)
        ' The list may have been disabled while the table was empty, so it is enabled again after
        ' the refill.
        lsvList.Enabled = True
        SetState(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region "Danh sách"
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count <= 0 Then
            iSelectIndex = -1
            Exit Sub
        End If

        If lsvList.FocusedItem Is Nothing Then Exit Sub
        ' Storing the focused index and calling SetState loads the chosen row into m_Dictionary
        ' and the text boxes.
        iSelectIndex = lsvList.FocusedItem.Index
        SetState(ActionState)
    End Sub
#End Region

End Class
