' Provides a list-and-detail screen for code/name records: the list shows every row, and the two
' text boxes show the selected row. The shared bit1ThanhPhanGiaDinh object loads the table, checks
' for duplicate codes and runs Insert, Update and Delete. The form copies values between that
' object and the text boxes. ActionState drives SetFormState, which switches buttons, read-only
' text boxes and the list between viewing and editing, and reloads the selected row into the
' object. Each successful save or delete reloads the table and refills the list.
Imports TELDARA.CoreLib

Public Class frmTPGD
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Holds the current record. Browsing fills it from the selected row, a new entry replaces it
    ''' with a fresh instance, and Save copies the text boxes into it.
    ''' </summary>
    Dim ThanhPhanGiaDinh As New bit1ThanhPhanGiaDinh()

    Dim M_AppName As String = "Quản lý nhân sự"
    Dim M_Msg01 As String = "Thông báo"
    Dim M_Msg05 As String = "0"
    ''' <summary>
    ''' These two captions become the list's column headers in frmTPGD_Shown.
    ''' </summary>
    Dim M_Msg06 As String = "Mã thành phần"
    Dim M_Msg02 As String = "Tên thành phần"

    ''' <summary>
    ''' Inserted into the delete confirmation text.
    ''' </summary>
    Dim M_Value1 As String = "thành phần gia đình"

    Dim M_DataTable As DataTable
    ''' <summary>
    ''' Row index to reselect after any state change, or -1 when the list is empty. SetFormState
    ''' clamps it to the last row.
    ''' </summary>
    Dim M_iIndexSelected As Integer = 0
    ''' <summary>
    ''' While False, SetFormState returns at once. It stays False until Shown finishes, and Delete
    ''' sets it False while refilling the list, so selection changes during filling do not re-run
    ''' the state logic.
    ''' </summary>
    Dim M_ShowDeletedRows As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' btnSave has no Handles clause, so its click is wired here.
        AddHandler Me.btnSave.Click, AddressOf Me.btnSave_Click
    End Sub

    Private Sub frmTPGD_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' Each entry pairs a table column with a header caption, separated by a semicolon.
        Me.lsvList.DataColumns = New String() {"MA_TPGD;" & Me.M_Msg06, "TEN_TPGD;" & Me.M_Msg02}
        Me.M_DataTable = Me.ThanhPhanGiaDinh.LoadTable()
        Me.ActionState = 0
        If Me.M_DataTable.Rows.Count > 0 Then
            Me.lsvList.Fill(Me.M_DataTable)
            Me.lsvList.Select()
            Me.lsvList.Items(0).Selected = True
        Else
            ' With an empty table the list is disabled, and selection stays at its default.
            Me.lsvList.Enabled = False
        End If
        Me.M_ShowDeletedRows = True
        Call Me.SetFormState(Me.ActionState)
    End Sub

    Private Sub frmTPGD_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Leaves ID_TPGD untouched, so an update keeps the id loaded from the selected row.
    ''' </summary>
    Private Sub BindingInfoFrom_TPGD(ByRef ThanhPhanGiaDinh As bit1ThanhPhanGiaDinh)
        ThanhPhanGiaDinh.MA_TPGD = Me.txtMA_DM.Text
        ThanhPhanGiaDinh.TEN_TPGD = Me.txtTEN_DM.Text
    End Sub

    Private Sub SetFormState(ByVal iState As Integer)
        If Not Me.M_ShowDeletedRows Then Exit Sub
        Me.ActionState = iState
        ' While a record is being added or edited, only Save and Cancel are shown, and the list is
        ' locked so the selection cannot change under the edit.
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
            ' A new instance ensures no id from the previously shown row reaches Insert.
            Me.ThanhPhanGiaDinh = New bit1ThanhPhanGiaDinh()
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
            Me.txtMA_DM.Focus()
            Exit Sub
        End If

        ' Keeps the index in range after rows disappear. For example, with 5 rows left and index
        ' 5, the index becomes 4.
        If Me.lsvList.Items.Count > 0 Then
            If Me.M_iIndexSelected >= Me.lsvList.Items.Count Then
                Me.M_iIndexSelected = Me.lsvList.Items.Count - 1
            End If
        Else
            Me.M_iIndexSelected = -1
        End If

        If Me.M_iIndexSelected >= 0 Then
            Me.lsvList.Items(Me.M_iIndexSelected).Selected = True
            Me.lsvList.Items(Me.M_iIndexSelected).Focused = True
            ' Reloads the object from the selected row, which also resets any unsaved text-box
            ' edits on Cancel.
            Me.ThanhPhanGiaDinh.GETfromDR(CType(Me.lsvList.SelectedInfo, DataRow))
            Me.txtMA_DM.Text = Me.ThanhPhanGiaDinh.MA_TPGD
            Me.txtTEN_DM.Text = Me.ThanhPhanGiaDinh.TEN_TPGD
        End If

        If Me.ActionState = EActionState.actionStateUpdate Then
            Me.txtMA_DM.Focus()
        Else
            Me.lsvList.Focus()
        End If
    End Sub

    Private Sub frmTPGD_KeyDown(ByVal sender As Object, ByVal e As Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Each shortcut acts only while its button is visible, so keys follow the same state rules
        ' as the buttons.
        If e.KeyCode = Windows.Forms.Keys.F12 And Me.btnSave.Visible Then Call Me.btnSave_Click(Me.btnSave, e) : Exit Sub
        If e.KeyCode = Windows.Forms.Keys.F10 And Me.btnClose.Visible Then Call Me.btnClose_Click(Me.btnClose, e) : Exit Sub
        If e.Control And e.KeyCode = Windows.Forms.Keys.F8 And Me.btnDelete.Visible Then Call Me.btnDelete_Click(Me.btnDelete, e) : Exit Sub
        If e.KeyCode = Windows.Forms.Keys.F3 And Me.btnEdit.Visible Then Call Me.btnEdit_Click(Me.btnEdit, e) : Exit Sub
        If e.KeyCode = Windows.Forms.Keys.F4 And Me.btnAdd.Visible Then Call Me.btnAdd_Click(Me.btnAdd, e) : Exit Sub
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                Call Me.btnCancel_Click(Me.btnCancel, e)
            Else
                Call Me.btnClose_Click(Me.btnClose, e)
            End If
            Exit Sub
        End If
        ' Keys not handled above are passed to the library's tab-navigation helper.
        Call TELDARA.CoreLib.Fx.HandleNextTAB(CType(sender, Form), e)
    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lsvList.SelectedIndexChanged
        If Me.lsvList.Items.Count > 0 Then
            If Me.lsvList.FocusedItem IsNot Nothing Then
                ' Uses the focused item's index, and ignores the event when nothing is focused.
                Me.M_iIndexSelected = Me.lsvList.FocusedItem.Index
                Call Me.SetFormState(Me.ActionState)
            End If
        Else
            Me.M_iIndexSelected = -1
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        BindingInfoFrom_TPGD(Me.ThanhPhanGiaDinh)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' A new code is rejected if it already exists. The focus returns to the code box
                ' and the form stays in edit mode.
                If Me.ThanhPhanGiaDinh.Exist(Me.ThanhPhanGiaDinh.MA_TPGD) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = Me.ThanhPhanGiaDinh.Insert()
            Case EActionState.actionStateUpdate
                ' The update check also passes the record's own id along with the code.
                If Me.ThanhPhanGiaDinh.Exist(Me.ThanhPhanGiaDinh.MA_TPGD, Me.ThanhPhanGiaDinh.ID_TPGD) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = Me.ThanhPhanGiaDinh.Update()
            Case Else
                Exit Sub
        End Select
        ' A result of zero or less means nothing was saved, so the form stays in edit mode with
        ' the entered values.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        ' Reloads from the data source instead of patching the list, so the list matches what was
        ' stored.
        Me.M_DataTable = Me.ThanhPhanGiaDinh.LoadTable
        Me.lsvList.Items.Clear()
        Me.lsvList.Fill(Me.M_DataTable)
        Me.lsvList.Enabled = True
        SetFormState(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        Call Me.SetFormState(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If Me.M_DataTable.Rows.Count <= 0 Then Exit Sub
        ' An id of zero or less means no stored row is loaded, for example right after a fresh
        ' instance, so there is nothing to delete.
        If Me.ThanhPhanGiaDinh.ID_TPGD <= 0 Then Exit Sub
        Dim M_NoiDung As String = "Bạn có chắc chắn muốn xóa " & Me.M_Value1 & " " & Chr(34) & Me.ThanhPhanGiaDinh.TEN_TPGD & Chr(34) & " không?"
        If Fx.ThongBao(M_NoiDung, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Me.ThanhPhanGiaDinh.Delete(Me.ThanhPhanGiaDinh.ID_TPGD)
            If Me.Owner IsNot Nothing Then
                ' Tells the owning form it needs to reload.
                Fx.SetReloadState(Me.Owner, True)
            End If
            Me.M_DataTable = Me.ThanhPhanGiaDinh.LoadTable()
            Me.lsvList.Items.Clear()
            Me.ActionState = 0
            If Me.M_DataTable.Rows.Count > 0 Then
                Me.M_ShowDeletedRows = False
                Me.lsvList.Fill(Me.M_DataTable)
                Me.M_ShowDeletedRows = True
            Else
                Me.lsvList.Enabled = False
            End If
        End If
        ' Runs whether or not the user confirmed, restoring the view state and reselecting a row.
        Call Me.SetFormState(Me.ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        ' Editing is refused when the table is empty, since there is no row to load.
        If Me.M_DataTable.Rows.Count > 0 Then
            Me.ActionState = EActionState.actionStateUpdate
            Call Me.SetFormState(Me.ActionState)
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        Call Me.SetFormState(Me.ActionState)
    End Sub

End Class
