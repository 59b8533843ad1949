' A list-and-detail form that loads rows from objectMOI.LoadTable into lsvList and shows the
' selected row's code and name in two text boxes, with add, edit, delete and save actions.
' ActionState drives SETREFRESH, which switches the buttons, text boxes and list between browsing
' and editing and reloads the fields from the highlighted row. The Shown handler fills the list
' and sets m_Loaded, and SETREFRESH does nothing before that. Save copies the text boxes into
' objectMOI, checks the code with Exist, inserts or updates, and then reloads the table.
Imports TELDARA.CoreLib
Partial Public Class frmCMON

#Region "Declaration"
    ''' <summary>
    ''' Shared record object: SETREFRESH loads it from the highlighted row, _NewObject writes the
    ''' text boxes into it, and Delete and Save act on its ID_CMON. It is replaced with a fresh
    ''' instance on add or when the list is empty.
    ''' </summary>
    Private objectMOI As bit1TrDoChuyenMon = New bit1TrDoChuyenMon
    Dim m_MsgDelete As String = ""
    ''' <summary>
    ''' Column names and captions are joined with ";" in frmCMON_Shown to give entries such as
    ''' "MA_CMON;Mã cọc".
    ''' </summary>
    Dim m_ColumnCode As String = "MA_CMON"
    Dim m_ColumnName As String = "TEN_CMON"
    Dim m_CaptionCode As String = "Mã cọc"
    Dim m_CaptionName As String = "Tên cọc"
    Dim m_MsgDeleteConfirm As String = ""
    Dim m_Table As DataTable
    ''' <summary>
    ''' Index of the highlighted list item, and -1 when the list is empty.
    ''' </summary>
    Dim RecordCount As Integer = 0
    ''' <summary>
    ''' SETREFRESH exits while this is False. The delete handler clears it during Fill so that
    ''' selection events raised by refilling do not refresh the form mid-way.
    ''' </summary>
    Dim m_Loaded As Boolean

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' btnSave_Click has no Handles clause, so this line is what connects the button to it; F12
        ' calls it directly.
        AddHandler Me.btnSave.Click, AddressOf btnSave_Click
    End Sub

    Private Sub frmCMON_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Only the code and name are copied, so ID_CMON keeps whatever value the row loaded into
    ''' objectMOI had.
    ''' </summary>
    Private Sub _NewObject(ByRef objectMOI As bit1TrDoChuyenMon)
        objectMOI.MA_CMON = txtMA_DM.Text
        objectMOI.TEN_CMON = txtTEN_DM.Text
    End Sub
#End Region

#Region "Members"
    ''' <summary>
    ''' Stores eact as the new state. New and update unlock the fields and hide the browse buttons;
    ''' any other value, such as 0, gives the browse layout.
    ''' </summary>
    Private Sub SETREFRESH(ByVal eact As Integer)
        If Not Me.m_Loaded Then
            Exit Sub
        End If
        Me.ActionState = eact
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

        ' Returns early so the selected row is not copied back over the cleared fields.
        If Me.ActionState = EActionState.actionStateNew Then  ''THEM MOI
            Me.objectMOI = New bit1TrDoChuyenMon
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
            Me.txtMA_DM.Focus()
            Exit Sub
        End If

        ' Keeps RecordCount a valid index. After deleting the last of 5 items, 4 remain and
        ' RecordCount drops from 4 to 3; an empty list gives -1, clears the fields and resets the
        ' object.
        If Me.lsvList.Items.Count <= 0 Then
            Me.RecordCount = -1
            Me.objectMOI = New bit1TrDoChuyenMon
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
        End If
        If Me.RecordCount >= Me.lsvList.Items.Count Then
            Me.RecordCount = Me.lsvList.Items.Count - 1
        End If
        ' Loads the DataRow behind the highlighted item, so objectMOI's ID follows the selection
        ' that Delete and Update rely on.
        If Me.RecordCount >= 0 Then
            Me.lsvList.Items(Me.RecordCount).Selected = True
            Me.lsvList.Items(Me.RecordCount).Focused = True
            Me.objectMOI.GETfromDR(CType(Me.lsvList.SelectedInfo, DataRow))
            Me.txtMA_DM.Text = Me.objectMOI.MA_CMON
            Me.txtTEN_DM.Text = Me.objectMOI.TEN_CMON
        End If

        If Me.ActionState = EActionState.actionStateUpdate Then 'SUA
            Me.txtMA_DM.Focus()
        Else
            Me.lsvList.Focus()
        End If
    End Sub
#End Region

#Region "For toolstrip button"

    Private Sub frmCMON_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.lsvList.DataColumns = New String() {Me.m_ColumnCode & ";" & Me.m_CaptionCode, Me.m_ColumnName & ";" & Me.m_CaptionName}
        Me.m_Table = Me.objectMOI.LoadTable()
        ' Zero is the browse state, since it is neither new nor update.
        Me.ActionState = 0
        If Me.m_Table.Rows.Count > 0 Then
            Me.lsvList.Fill(Me.m_Table)
            Me.lsvList.Select()
            ' m_Loaded is still False here, so the selection event's SETREFRESH is skipped; the
            ' call below then uses RecordCount 0 to show the first row.
            Me.lsvList.Items(0).Selected = True
        Else
            Me.lsvList.Enabled = False
        End If
        Me.m_Loaded = True
        Call Me.SETREFRESH(Me.ActionState)
    End Sub
#End Region

#Region "Events Members"

    ''' <summary>
    ''' Each shortcut fires only while its button is visible, so keys follow the mode set by
    ''' SETREFRESH. Escape cancels while editing and closes otherwise. Unhandled keys go to
    ''' Fx.HandleNextTAB.
    ''' </summary>
    Private Sub frmCMON_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F12 And Me.btnSave.Visible Then
            btnSave_Click(Me.btnSave, e)
            Exit Sub
        ElseIf e.KeyCode = Keys.F10 And Me.btnClose.Visible Then
            btnClose_Click(Me.btnClose, e)
            Exit Sub
        ElseIf e.Control And e.KeyCode = Keys.F8 And Me.btnDelete.Visible Then
            btnDelete_Click(Me.btnDelete, e)
            Exit Sub
        ElseIf e.KeyCode = Keys.F3 And Me.btnEdit.Visible Then
            btnEdit_Click(Me.btnEdit, e)
            Exit Sub
        ElseIf e.KeyCode = Keys.F4 And Me.btnAdd.Visible Then
            btnAdd_Click(Me.btnAdd, e)
            Exit Sub
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                btnCancel_Click(Me.btnCancel, e)
                Exit Sub
            End If
            btnClose_Click(Me.btnClose, e)
            Exit Sub
        End If

        TELDARA.CoreLib.Fx.HandleNextTAB(CType(sender, Form), e)
    End Sub

    ''' <summary>
    ''' Records the focused item's index and redisplays it. The list is disabled while editing, so
    ''' this runs in browse mode.
    ''' </summary>
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If Me.lsvList.Items.Count > 0 Then
            If Me.lsvList.FocusedItem IsNot Nothing Then
                Me.RecordCount = Me.lsvList.FocusedItem.Index
                Call Me.SETREFRESH(Me.ActionState)
            End If
        Else
            Me.RecordCount = -1
        End If
    End Sub
#End Region

#Region "Handles Toolstrip"

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        Call Me.SETREFRESH(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.m_Table.Rows.Count <= 0 Then
            Exit Sub
        End If
        ' Only a record holding a positive ID_CMON can be deleted.
        If Me.objectMOI.ID_CMON <= 0 Then
            Exit Sub
        End If

        ' Button2 makes "No" the default answer.
        If Fx.ThongBao("" & Me.m_MsgDeleteConfirm & "" & Me.objectMOI.TEN_CMON & "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Me.objectMOI.Delete(Me.objectMOI.ID_CMON)
            If Me.Owner IsNot Nothing Then
                ' Tells the owning form to reload.
                Fx.SetReloadState(Me.Owner, True)
            End If
            Me.m_Table = Me.objectMOI.LoadTable()
            Me.lsvList.Items.Clear()
            Me.ActionState = 0
            If Me.m_Table.Rows.Count > 0 Then
                Me.m_Loaded = False
                Me.lsvList.Fill(Me.m_Table)
                Me.m_Loaded = True
            Else
                Me.lsvList.Enabled = False
            End If
        End If
        ' Runs even when the user answers No, redrawing the browse view. After a delete,
        ' RecordCount is clamped to the shorter list.
        Call Me.SETREFRESH(Me.ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Editing needs at least one row.
        If Me.m_Table.Rows.Count > 0 Then
            Me.ActionState = EActionState.actionStateUpdate
            Call Me.SETREFRESH(Me.ActionState)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        Call Me.SETREFRESH(Me.ActionState)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer = 0
        _NewObject(Me.objectMOI)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' A code that already exists shows a message, returns focus to the code box and
                ' leaves the form in new mode.
                If Me.objectMOI.Exist(Me.objectMOI.MA_CMON) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = Me.objectMOI.Insert()
            Case EActionState.actionStateUpdate
                ' The update check also passes ID_CMON, alongside the code.
                If Me.objectMOI.Exist(Me.objectMOI.MA_CMON, Me.objectMOI.ID_CMON) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : Me.txtMA_DM.Select() : Exit Sub
                i = Me.objectMOI.Update()
            ' Outside new or update mode there is nothing to save.
            Case Else
                Exit Sub
        End Select
        ' A result of zero or less leaves the form in edit mode with the user's input intact.
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        ' The table is reloaded and the list refilled, so the list shows the saved data before
        ' SETREFRESH reselects RecordCount.
        Me.m_Table = Me.objectMOI.LoadTable
        Me.lsvList.Items.Clear()
        Me.lsvList.Fill(Me.m_Table)
        Me.lsvList.Enabled = True
        SETREFRESH(Me.ActionState)
    End Sub

    ''' <summary>
    ''' Closing triggers frmCMON_Closed, which reactivates the owner.
    ''' </summary>
    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

End Class
