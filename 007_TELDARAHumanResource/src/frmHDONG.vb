' Maintains a list of contract types through bit1LoaiHopDongNhanSu: it loads them into lsvList,
' shows the selected one in two text boxes, and adds, edits or deletes records. On Shown the table
' is loaded, the list filled and JustLoaded set, and only then does ProcessAction start doing
' work. Buttons and shortcut keys set ActionState and call ProcessAction, which switches between
' browse mode and edit mode and copies the selected row into BLL and the boxes. Save and Delete
' write through BLL, then reload the table and refill the list before going back to browse mode.
Imports System.ComponentModel
Imports TELDARA.CoreLib
Imports TELDARA.Report.Common
Imports TELDARA.Dictionary
Imports C1.Win.C1Report
Imports TELDARA.Extensions


Public Class frmHDONG
    ''' <summary>
    ''' Holds the current record. ProcessAction reloads it from the selected row, Add replaces it
    ''' with a fresh instance, Save copies the boxes into it, and Delete uses its ID.
    ''' </summary>
    Dim BLL As New bit1LoaiHopDongNhanSu
    Dim strF6 As String = ""
    Dim strF7 As String = ""
    Dim strError As String = ""
    Dim strColMA As String = "MA_HDONG"
    Dim strColTEN As String = "TEN_HDONG"
    Dim strTitle As String = ""
    Dim tbData As DataTable
    ''' <summary>
    ''' Index of the focused list item, set on selection change. ProcessAction clamps it to the list
    ''' range, and -1 means nothing is loaded.
    ''' </summary>
    Dim SelectIndex As Integer = 0
    ''' <summary>
    ''' ProcessAction returns at once while this is false. It is set true at the end of Shown, and
    ''' Delete sets it false while refilling so selection events fired by Fill do nothing.
    ''' </summary>
    Dim JustLoaded As Boolean
#Region "Contructor"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' btnSave has no Handles clause, so this is the only wiring of its Click.
        AddHandler btnSave.Click, AddressOf btnSave_Click
    End Sub

#End Region

    ''' <summary>
    ''' Shows or hides the buttons, locks or unlocks the boxes and list for the given state, and
    ''' then loads the row at SelectIndex unless adding.
    ''' </summary>
    Private Sub ProcessAction(ByVal iAction As Integer)
        If Not JustLoaded Then
            Return
        End If
        ActionState = iAction

        If ActionState = EActionState.actionStateNew _
            Or ActionState = EActionState.actionStateUpdate Then
            Me.SetControlsVisible(False, btnAdd, btnDelete, btnEdit, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(True, btnCancel, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtTEN_DM.ReadOnly = False
            txtMA_DM.ReadOnly = False
            txtMA_DM.Focus()
            lsvList.Enabled = False
        Else
            Me.SetControlsVisible(True, btnAdd, btnDelete, btnEdit, btnPrint, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(False, btnCancel, btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            txtMA_DM.ReadOnly = True
            txtTEN_DM.ReadOnly = True
            lsvList.Enabled = True
        End If

        ' A fresh BLL means Insert starts with no ID carried over. The early return keeps the
        ' row-loading code below from refilling the blank boxes.
        If ActionState = EActionState.actionStateNew Then
            BLL = New bit1LoaiHopDongNhanSu
            txtMA_DM.Clear()
            txtTEN_DM.Clear()
            txtMA_DM.Focus()
            Return
        End If

        ' Example: after a delete the list has 3 items and SelectIndex is 3, so it becomes 2, the
        ' last item. With an empty list it becomes -1 and nothing is loaded.
        If lsvList.Items.Count <= 0 Then
            SelectIndex = -1
        End If
        If SelectIndex >= lsvList.Items.Count Then
            SelectIndex = lsvList.Items.Count - 1
        End If
        If SelectIndex >= 0 Then
            lsvList.Items(SelectIndex).Selected = True
            lsvList.Items(SelectIndex).Focused = True
            ' The row also gives BLL its ID, which Update and Delete depend on.
            BLL.ImportFromDR(CType(lsvList.SelectedInfo, DataRow))
            txtMA_DM.Text = BLL.MA_HDONG
            txtTEN_DM.Text = BLL.TEN_HDONG
        End If

        If ActionState = EActionState.actionStateUpdate Then
            txtMA_DM.Focus()
        Else
            lsvList.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Only the code and name are copied, so the ID loaded by ProcessAction stays and Update
    ''' targets the selected row.
    ''' </summary>
    Private Sub MapControlsToData(ByRef BLL As bit1LoaiHopDongNhanSu)
        'Information
        BLL.MA_HDONG = txtMA_DM.Text
        BLL.TEN_HDONG = txtTEN_DM.Text
    End Sub


    Private Sub frmHDONG_Shown(ByVal e As System.Object, ByVal i As System.EventArgs) Handles Me.Shown
        lsvList.DataColumns = New String() {strF7 & "" & strColMA, strError & "" & strColTEN}

        tbData = BLL.LoadTable()
        ' A state of 0 matches neither New nor Update, so ProcessAction treats it as browse mode.
        ActionState = 0

        If tbData.Rows.Count > 0 Then
            lsvList.Fill(tbData)
            lsvList.Select()
            ' Selecting item 0 can raise SelectedIndexChanged, but ProcessAction returns early
            ' until JustLoaded is set below.
            lsvList.Items(0).Selected = True
        Else
            lsvList.Enabled = False
        End If
        JustLoaded = True
        ProcessAction(ActionState)
    End Sub
    Private Sub frmHDONG_Closed(ByVal e As System.Object, ByVal i As System.EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnAdd.Click
        ActionState = EActionState.actionStateNew
        ProcessAction(ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnEdit.Click
        If tbData.Rows.Count <= 0 Then
            Return
        End If
        ActionState = EActionState.actionStateUpdate
        ProcessAction(ActionState)
    End Sub

    Private Sub btnCancel_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnCancel.Click
        ActionState = 0
        ProcessAction(ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnDelete.Click
        If tbData.Rows.Count <= 0 Then
            Return
        End If
        ' An ID of zero or less means BLL holds no stored record to delete.
        If BLL.ID_HDONG <= 0 Then
            Return
        End If

        'Delete row from DB
        If Fx.ThongBao( _
                "Bạn có muốn xóa chức vụ " & strTitle & "(" & BLL.TEN_HDONG & ") không?", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                ContentAlignment.MiddleLeft, "", eDefaultButton.Button2 _
                ) = System.Windows.Forms.DialogResult.Yes Then

            BLL.Delete(BLL.ID_HDONG)
            If Me.Owner IsNot Nothing Then
                Fx.SetReloadState(Me.Owner, True)
            End If

            'Refresh
            tbData = BLL.LoadTable()
            ' When the table comes back empty the list is only disabled. ProcessAction then sees
            ' no items and sets SelectIndex to -1.
            lsvList.Items.Clear()
            ActionState = 0
            If tbData.Rows.Count <= 0 Then
                lsvList.Enabled = False
            Else
                JustLoaded = False
                lsvList.Fill(tbData)
                JustLoaded = True
            End If
        End If
        ' This also runs when the user answers No, reloading the selected row into the boxes.
        ProcessAction(ActionState)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Holds the Insert or Update result. A value of zero or less leaves the form in edit mode
        ' with the typed values kept.
        Dim i As Integer = 0
        MapControlsToData(BLL)
        Select Case Me.ActionState
            Case EActionState.actionStateNew
                ' A duplicate code shows a message, selects the code box and abandons the save.
                ' Update passes the record's own ID instead of 0.
                If BLL.ExistExID(BLL.MA_HDONG, 0) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = BLL.Insert()
            Case EActionState.actionStateUpdate
                If BLL.ExistExID(BLL.MA_HDONG, BLL.ID_HDONG) Then Fx.ThongBao("Mã đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) : txtMA_DM.Select() : Exit Sub
                i = BLL.Update()
            ' In browse mode there is nothing to save, even if reached by a key.
            Case Else
                Exit Sub
        End Select
        If i <= 0 Then Exit Sub
        Me.ActionState = 0
        tbData = BLL.LoadTable
        lsvList.Items.Clear()
        lsvList.Fill(tbData)
        ' The list may have been disabled when the table was empty before the first insert.
        lsvList.Enabled = True
        ProcessAction(Me.ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Shortcuts: F4 add, F3 edit, Ctrl+F8 delete, F12 save, F10 close, and Escape to cancel an
    ''' edit or close. Each checks its button's visibility, so a key works only in the mode where
    ''' that button is shown.
    ''' </summary>
    Private Sub frmHDONG_KeyDown(ByVal e As Object, ByVal i As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If i.KeyCode = Keys.F4 And btnAdd.Visible = True Then
            btnAdd_Click(btnAdd, i)
            Exit Sub
        End If
        If i.KeyCode = Keys.F10 And btnClose.Visible = True Then
            btnClose_Click(btnClose, i)
            Exit Sub
        End If
        If i.KeyCode = Keys.Escape Then
            If ActionState = EActionState.actionStateNew _
                Or ActionState = EActionState.actionStateUpdate Then
                btnCancel_Click(btnCancel, i)
            Else
                btnClose_Click(btnClose, i)
            End If
            Exit Sub
        End If
        If i.KeyCode = Keys.F3 And btnEdit.Visible = True Then
            btnEdit_Click(btnEdit, i)
            Exit Sub
        End If
        If i.Control And i.KeyCode = Keys.F8 And btnDelete.Visible = True Then
            btnDelete_Click(btnDelete, i)
            Exit Sub
        End If
        If i.KeyCode = Keys.F12 And btnSave.Visible = True Then
            btnSave_Click(btnSave, i)
            Exit Sub
        End If

        ' Any other key goes to Fx.HandleNextTAB with this form.
        Fx.HandleNextTAB(CType(e, Form), i)
    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal e As System.Object, ByVal i As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count <= 0 Then
            SelectIndex = -1
            Return
        End If

        ' FocusedItem can be Nothing while the list is being cleared or refilled, so there is no
        ' row to load then.
        If lsvList.FocusedItem Is Nothing Then
            Return
        End If

        SelectIndex = lsvList.FocusedItem.Index

        ' Passing the current state reloads the newly selected row into BLL and the boxes. In edit
        ' mode the list is disabled, so selection changes come only in browse mode.
        ProcessAction(ActionState)
    End Sub


    Private Sub btnPrint_Click(ByVal e As System.Object, ByVal i As System.EventArgs) Handles btnPrint.Click
    End Sub


End Class
