' A list-and-detail form for maintaining records that each have a code and a name, held in a
' bit1TruongDaoTao object. Shown loads the table into lsvList, and choosing a row copies it into
' the object and the two text boxes through UpdateFormState. The buttons and their keyboard
' shortcuts move the form's ActionState between normal, new and update. UpdateFormState then shows
' the matching buttons, locks or unlocks the text boxes and reloads the selected row. After a save
' or a delete, the table is reloaded from clsTDTAO.LoadTable and the form returns to the normal
' state.
Imports TELDARA.CoreLib

Public Class frmTDTAO

    ''' <summary>
    ''' Holds the record being shown or edited, and GetDataFromForm, Insert, Update and Delete all
    ''' act on this object.
    ''' </summary>
    Dim clsTDTAO As New bit1TruongDaoTao
    Dim strColGOC_IDKey As String = "ID_TDTAO"
    Dim strSortCol As String = "MA_TDTAO"
    Dim strColPrefix As String = "S"

    '' Form Caption
    Dim Fc_MA_DM As String = "Mã trường đào tạo"
    Dim Fc_TEN_DM As String = "Tên trường đào tạo"
    Dim strTenDM As String = "trường đào tạo"

    ''' <summary>
    ''' Holds the last table read by LoadTable, and the add, edit and delete guards use its row
    ''' count to tell whether any records exist.
    ''' </summary>
    Dim lvsImage As System.Data.DataTable
    ''' <summary>
    ''' Holds the list index to show again after a refresh, and UpdateFormState clamps it to the
    ''' current item count.
    ''' </summary>
    Dim intSelIndex As Integer = 0
    ''' <summary>
    ''' Makes UpdateFormState do nothing until Shown has filled the list, so selection events raised
    ''' during a fill don't load rows too early.
    ''' </summary>
    Dim blnLoaded As Boolean

    Public Sub New()
        InitializeComponent()
        ' btnSave_Click has no Handles clause, so the click is wired here, and F12 in the KeyDown
        ' handler calls it directly.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub

    Private Sub frmTDTAO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Only the first true case runs. Escape cancels an add or edit in progress and closes the
        ' form otherwise, and any key not matched is passed to Fx.HandleNextTAB.
        Select Case True
            Case e.KeyCode = Keys.F12 And btnSave.Visible     '' Cập nhật
                btnSave_Click(btnSave, e)
            Case e.KeyCode = Keys.F10 And btnClose.Visible
                btnClose_Click(btnClose, e)
            Case e.Control And e.KeyCode = Keys.F8 And btnDelete.Visible   '' Xóa
                btnDelete_Click(btnDelete, e)
            Case e.KeyCode = Keys.F3 And btnEdit.Visible     '' Sửa
                btnEdit_Click(btnEdit, e)
            Case e.KeyCode = Keys.F4 And btnAdd.Visible     '' Thêm mới
                btnAdd_Click(btnAdd, e)
            Case e.KeyCode = Keys.Escape  '' Thoát
                If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
                    btnCancel_Click(btnCancel, e)
                Else
                    btnClose_Click(btnClose, e)
                End If
            Case Else
                Fx.HandleNextTAB(CType(sender, Form), e)

        End Select

    End Sub

    Private Sub frmTDTAO_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Each entry has the form "column;caption", which pairs a table column with the header
        ' shown for it.
        lsvList.DataColumns = New String() {strSortCol & ";" & Fc_MA_DM, "TEN_TDTAO;" & Fc_TEN_DM}
        lvsImage = clsTDTAO.LoadTable
        ActionState = 0
        If lvsImage.Rows.Count > 0 Then
            lsvList.Fill(lvsImage)
            lsvList.Select()
            lsvList.Items(0).Selected = True
        Else
            lsvList.Enabled = False
        End If
        blnLoaded = True
        UpdateFormState(ActionState)
    End Sub

    Private Sub frmTDTAO_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ActionState = EActionState.actionStateNew
        UpdateFormState(ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Select Case lvsImage.Rows.Count <= 0
            Case True
                Exit Sub
            Case False
                ActionState = EActionState.actionStateUpdate
                UpdateFormState(ActionState)
        End Select

    End Sub

    ''' <summary>
    ''' The parameter shadows the field, but the form always passes the field itself, so the text
    ''' box values end up on the shared object.
    ''' </summary>
    Private Sub GetDataFromForm(ByRef clsTDTAO As bit1TruongDaoTao)
        clsTDTAO.MA_TDTAO = txtMA_DM.Text
        clsTDTAO.TEN_TDTAO = txtTEN_DM.Text
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If lvsImage.Rows.Count <= 0 Then Exit Sub
        ' Stops when no stored record is loaded, for example after the form enters the new state
        ' and creates a fresh object.
        If clsTDTAO.ID_TDTAO <= 0 Then Exit Sub

        ' Button2 makes "No" the default answer, so pressing Enter does not delete.
        If Fx.ThongBao("Bạn có chắc chắn muốn xóa " & strTenDM & " [" & clsTDTAO.TEN_TDTAO & "] không?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = DialogResult.Yes Then
            clsTDTAO.Delete(clsTDTAO.ID_TDTAO)
            If Me.Owner IsNot Nothing Then
                Fx.SetReloadState(Me.Owner, True)
            End If
            lvsImage = clsTDTAO.LoadTable
            lsvList.Items.Clear()
            ActionState = 0
            If lvsImage.Rows.Count > 0 Then
                blnLoaded = False
                lsvList.Fill(lvsImage)
                blnLoaded = True
            Else
                lsvList.Enabled = False
            End If
        End If

        UpdateFormState(ActionState)

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        GetDataFromForm(clsTDTAO)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                If clsTDTAO.Exist(clsTDTAO.MA_TDTAO) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = clsTDTAO.Insert()
            Case EActionState.actionStateUpdate
                If clsTDTAO.Exist(clsTDTAO.MA_TDTAO, clsTDTAO.ID_TDTAO) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = clsTDTAO.Update()
            Case Else
                Exit Sub
        End Select
        ' A result of zero or less leaves the form in the add or edit state, so the user's input
        ' stays on screen.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        lvsImage = clsTDTAO.LoadTable
        lsvList.Items.Clear()
        lsvList.Fill(lvsImage)
        lsvList.Enabled = True
        UpdateFormState(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub UpdateFormState(ByVal e As Integer)

        If Not blnLoaded Then Exit Sub
        ActionState = e

        If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then  '' Thêm mới hoặc sửa
            ' SetControlsVisible takes nine controls, so unused slots are filled with Nothing.
            SetControlsVisible(False, btnAdd, btnDelete, btnEdit, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(True, btnCancel, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.txtTEN_DM.ReadOnly = False
            Me.txtMA_DM.ReadOnly = False
            Me.txtMA_DM.Focus()
            lsvList.Enabled = False
        Else  '' Bình thường..., Không có action
            SetControlsVisible(True, btnAdd, btnDelete, btnEdit, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            SetControlsVisible(False, btnCancel, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.txtMA_DM.ReadOnly = True
            Me.txtTEN_DM.ReadOnly = True
            lsvList.Enabled = True
        End If

        If ActionState = EActionState.actionStateNew Then  '' Thêm mới...
            ' A fresh object keeps the previously selected record's values out of the insert.
            clsTDTAO = New bit1TruongDaoTao
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
            Me.txtMA_DM.Focus()
            Exit Sub
        End If

        If lsvList.Items.Count <= 0 Then
            intSelIndex = -1
        End If
        ' Clamps the index after rows are removed. For example, with five rows and index 4,
        ' deleting one leaves four items, so the index becomes 3.
        If intSelIndex >= lsvList.Items.Count Then
            intSelIndex = lsvList.Items.Count - 1
        End If
        If intSelIndex >= 0 Then
            lsvList.Items(intSelIndex).Selected = True
            lsvList.Items(intSelIndex).Focused = True
            '' Lay du lieu vao form
            clsTDTAO.GETfromDR(CType(lsvList.SelectedInfo, DataRow))
            Me.txtMA_DM.Text = clsTDTAO.MA_TDTAO
            Me.txtTEN_DM.Text = clsTDTAO.TEN_TDTAO
        End If

        If ActionState = EActionState.actionStateUpdate Then  '' Update ... thuc su
            Me.txtMA_DM.Focus()
        Else
            lsvList.Focus()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ActionState = 0
        UpdateFormState(ActionState)

    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count <= 0 Then
            intSelIndex = -1
            Exit Sub
        End If
        If lsvList.FocusedItem Is Nothing Then Exit Sub
        ' Records the focused item so that a later refresh restores it. This runs before
        ' UpdateFormState, which relies on the index.
        intSelIndex = lsvList.FocusedItem.Index

        UpdateFormState(ActionState)
    End Sub

End Class
