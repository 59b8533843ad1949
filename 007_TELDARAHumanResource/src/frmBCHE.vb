' Runs a form for keeping a list of code-and-name records, where the user can view, add, edit and
' delete them. The Shown handler loads the table through bit1BienChe, and choosing a list row
' calls LoadReviewState, which copies that row into the record object and the text boxes. Saving
' copies the text boxes back through SetData, checks for a duplicate code, inserts or updates, and
' reloads the list. LoadReviewState does nothing until m_IsSearchState is turned on at the end of
' Shown, so the list must be filled before the first row is shown.
Imports TELDARA.CoreLib

Public Class frmBCHE
    Inherits FormBase16
    ''' <summary>
    ''' Holds the record currently shown or being edited. LoadReviewState fills it from the selected
    ''' row or replaces it with a new object in add mode, and SetData writes the text boxes into it
    ''' before a save.
    ''' </summary>
    Private m_Baocaohocvantu As bit1BienChe = New bit1BienChe
    Private strFormName As String = "frmBCHE"
    Private strColKey As String = "MA_BCHE"
    Private strColKeyTen As String = "TEN_BCHE"
    Private strCaptionMa As String = "MA_DM"
    Private strCaptionTen As String = "TEN_DM"
    ''' <summary>
    ''' Put into the delete confirmation message.
    ''' </summary>
    Private strObjectName As String = "biên chế"
    ''' <summary>
    ''' Last loaded table. Edit and Delete check its row count so they do nothing when the list is
    ''' empty.
    ''' </summary>
    Private m_Table As DataTable
    ''' <summary>
    ''' Index of the list row shown in the boxes, or -1 when the list is empty.
    ''' </summary>
    Private m_currentIndex As Integer = 0
    ''' <summary>
    ''' False until Shown has filled the list, so LoadReviewState ignores selection events raised
    ''' while filling. btnDelete turns it off again while it refills.
    ''' </summary>
    Private m_IsSearchState As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' btnSave_Click has no Handles clause, so this line is the only wiring for a mouse click
        ' on Save. F12 calls the handler directly.
        AddHandler Me.btnSave.Click, AddressOf Me.btnSave_Click
    End Sub

#Region "Các hàm tự tạo"
    ''' <summary>
    ''' Shows or hides the buttons and locks or unlocks the boxes for the given state. In add mode
    ''' it clears the boxes; otherwise it moves the current index into range and loads the selected
    ''' row.
    ''' </summary>
    Private Sub LoadReviewState(ByVal state As Integer)
        'Phuong thuc hien thi
        If Not Me.m_IsSearchState Then
            Exit Sub
        End If
        Me.ActionState = state
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            'Che do nhap lieu
            Me.btnAdd.Visible = False
            Me.btnEdit.Visible = False
            Me.btnDelete.Visible = False
            Me.btnSave.Visible = True
            Me.btnCancel.Visible = True
            Me.txtTEN_DM.ReadOnly = False
            Me.txtMA_DM.ReadOnly = False
            Me.txtMA_DM.Focus()
            Me.lsvList.Enabled = False
        Else
            'Thoat khoi che do nhap lieu
            Me.btnAdd.Visible = True
            Me.btnEdit.Visible = True
            Me.btnDelete.Visible = True
            Me.btnSave.Visible = False
            Me.btnCancel.Visible = False
            Me.txtMA_DM.ReadOnly = True
            Me.txtTEN_DM.ReadOnly = True
            Me.lsvList.Enabled = True
        End If
        ' A new object replaces the one loaded earlier, so the shown record's values are not
        ' carried into Insert. Exiting here leaves the boxes empty and skips row loading.
        If Me.ActionState = EActionState.actionStateNew Then
            Me.m_Baocaohocvantu = New bit1BienChe
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
            Me.txtMA_DM.Focus()
            Exit Sub
        End If
        ' Keeps the index inside the list. With 5 items and an index of 5 left after a delete, it
        ' becomes 4. An empty list gives -1, clears the boxes and resets the record object.
        If Me.lsvList.Items.Count > 0 Then
            If Me.m_currentIndex >= Me.lsvList.Items.Count Then
                Me.m_currentIndex = Me.lsvList.Items.Count - 1
            End If
        Else
            Me.m_currentIndex = -1
            Me.m_Baocaohocvantu = New bit1BienChe
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
        End If
        If Me.m_currentIndex >= 0 Then
            Me.lsvList.Items(Me.m_currentIndex).Selected = True
            Me.lsvList.Items(Me.m_currentIndex).Focused = True
            ' The row selected just above is converted to a DataRow and copied into the record
            ' object. The object's code and name then fill the boxes.
            Me.m_Baocaohocvantu.GETfromDR(CType(Me.lsvList.SelectedInfo, DataRow))
            Me.txtMA_DM.Text = Me.m_Baocaohocvantu.MA_BCHE
            Me.txtTEN_DM.Text = Me.m_Baocaohocvantu.TEN_BCHE
        End If
        If Me.ActionState = EActionState.actionStateUpdate Then
            Me.txtMA_DM.Focus()
        Else
            Me.lsvList.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only the code and name are copied. The ID stays as LoadReviewState loaded it, and Update and
    ''' the update-mode Exist check use it.
    ''' </summary>
    Private Sub SetData(ByRef obj As bit1BienChe)
        obj.MA_BCHE = Me.txtMA_DM.Text
        obj.TEN_BCHE = Me.txtTEN_DM.Text
    End Sub

    'Cac ham bat su kien
#End Region

    Private Sub frmBCHE_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Each entry is "column;caption", for example "MA_BCHE;MA_DM".
        Me.lsvList.DataColumns = New String() {Me.strColKey & ";" & Me.strCaptionMa, Me.strColKeyTen & ";" & Me.strCaptionTen}
        Me.m_Table = Me.m_Baocaohocvantu.LoadTable()
        ' State 0 takes the view-mode branch of LoadReviewState.
        Me.ActionState = 0
        If Me.m_Table.Rows.Count > 0 Then
            Me.lsvList.Fill(Me.m_Table)
            Me.lsvList.Select()
            Me.lsvList.Items(0).Selected = True
        Else
            Me.lsvList.Enabled = False
        End If
        ' Turned on only after Fill and the first selection, so those events do not reach
        ' LoadReviewState early. The explicit call below then shows row 0.
        Me.m_IsSearchState = True
        Me.LoadReviewState(Me.ActionState)
    End Sub

    Private Sub frmBCHE_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Not Me.Owner Is Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        Me.LoadReviewState(Me.ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Me.m_Table.Rows.Count > 0 Then
            Me.ActionState = EActionState.actionStateUpdate
            Me.LoadReviewState(Me.ActionState)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        Me.LoadReviewState(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.m_Table.Rows.Count > 0 Then
            ' A record is deleted only when its loaded ID is positive.
            If Me.m_Baocaohocvantu.ID_BCHE > 0 Then
                If Fx.ThongBao("Bạn có chắc chắn muốn xóa " & Me.strObjectName & " [" & Me.m_Baocaohocvantu.TEN_BCHE & "] không?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                    Me.m_Baocaohocvantu.Delete(Me.m_Baocaohocvantu.ID_BCHE)
                    If Not Me.Owner Is Nothing Then
                        Fx.SetReloadState(Me.Owner, True)
                    End If
                    Me.m_Table = Me.m_Baocaohocvantu.LoadTable()
                    Me.lsvList.Items.Clear()
                    Me.ActionState = 0
                    If Me.m_Table.Rows.Count > 0 Then
                        ' Fill runs with LoadReviewState blocked. The old index may now be past
                        ' the end, and the call below moves it back into range.
                        Me.m_IsSearchState = False
                        Me.lsvList.Fill(Me.m_Table)
                        Me.m_IsSearchState = True
                    Else
                        Me.lsvList.Enabled = False
                    End If
                End If
                ' Also runs when the user answers No, which puts the form back into view mode on
                ' the current record.
                Me.LoadReviewState(Me.ActionState)
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        Me.SetData(Me.m_Baocaohocvantu)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' A duplicate code shows a message, selects the code box and keeps the form in its
                ' current mode so the user can correct it.
                If Me.m_Baocaohocvantu.Exist(Me.m_Baocaohocvantu.MA_BCHE) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = Me.m_Baocaohocvantu.Insert()
            Case EActionState.actionStateUpdate
                If Me.m_Baocaohocvantu.Exist(Me.m_Baocaohocvantu.MA_BCHE, Me.m_Baocaohocvantu.ID_BCHE) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = Me.m_Baocaohocvantu.Update()
            Case Else
                Exit Sub
        End Select
        ' A result of zero or less leaves the form in add or edit mode with the typed values still
        ' in the boxes.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        Me.m_Table = Me.m_Baocaohocvantu.LoadTable
        Me.lsvList.Items.Clear()
        Me.lsvList.Fill(Me.m_Table)
        ' Enables the list again, because it stays disabled if it was empty at load time or after
        ' a delete.
        Me.lsvList.Enabled = True
        Me.LoadReviewState(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    End Sub

    Private Sub frmBCHE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'Xu ly cac truong hop tren form
        If e.KeyCode = Keys.F12 And Me.btnSave.Visible Then
            Me.btnSave_Click(Me.btnSave, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.F10 And Me.btnClose.Visible Then
            Me.btnClose_Click(Me.btnClose, e)
            Exit Sub
        End If
        ' Delete is Ctrl+F8.
        If e.Control And e.KeyCode = Keys.F8 And Me.btnDelete.Visible Then
            Me.btnDelete_Click(Me.btnDelete, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.F3 And Me.btnEdit.Visible Then
            Me.btnEdit_Click(Me.btnEdit, e)
            Exit Sub
        End If
        If e.KeyCode = Keys.F4 And Me.btnAdd.Visible Then
            Me.btnAdd_Click(Me.btnAdd, e)
            Exit Sub
        End If
        'Va can phim escape thoat khoi form
        If e.KeyCode = Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                Me.btnCancel_Click(Me.btnCancel, e)
            Else
                Me.btnClose_Click(Me.btnClose, e)
            End If
            Exit Sub
        End If
        'Thuc hien viec chuyen dieu khien khi nhan phim tab (tiep, lui) tren cac dieu khien
        Fx.HandleNextTAB(CType(sender, Form), e)
    End Sub

    ''' <summary>
    ''' The index comes from FocusedItem, which can be Nothing while the selection changes, so that
    ''' case is skipped. An empty list sets the index to -1 without reloading.
    ''' </summary>
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If Me.lsvList.Items.Count > 0 Then
            If Not Me.lsvList.FocusedItem Is Nothing Then
                Me.m_currentIndex = Me.lsvList.FocusedItem.Index
                Me.LoadReviewState(Me.ActionState)
            End If
        Else
            Me.m_currentIndex = -1
        End If
    End Sub
End Class
