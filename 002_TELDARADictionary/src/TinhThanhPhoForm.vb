' Maintains one catalogue table: every row from LoadTable is listed in a list view, and the
' selected row is shown in a code box and a name box. FORM_VIEW switches the form between browse
' mode and new/edit mode and copies the selected row into fOBJ. btnSave_Click validates the code
' and calls Insert or Update, btnDelete_Click removes a record after confirmation, and both then
' reload the table, reselect a row and mark the owner form for reload. The fields fOBJ, fdtData,
' fIndex and fLoaded are shared across these handlers, and fLoaded must be True before FORM_VIEW
' does anything.
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Public Class TinhThanhPhoForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Current record: FORM_VIEW refills it from the selected row, and New mode replaces it with a
    ''' fresh instance so Insert starts from blank values.
    ''' </summary>
    Private fOBJ As New TinhThanhPhoClass
    ''' <summary>
    ''' Used in btnSave_Click to find the saved record's row again after the list is refilled.
    ''' </summary>
    Private m_ID_DM As String = "ID_TINH" 'Tên trường ID
    ''' <summary>
    ''' Code and name field names are joined with their captions as "field;caption" strings to
    ''' define the list view columns.
    ''' </summary>
    Private m_MA_DM As String = "MA_TINH"  'Tên trường mã
    Private m_TEN_DM As String = "TEN_TINH" 'Tên trường tên
    Private m_CAPTION_MA As String = "Mã tỉnh (TP)"
    Private m_CAPTION_TEN As String = "Tên tỉnh (TP)"
    ''' <summary>
    ''' Inserted into the prompt and warning texts shown to the user.
    ''' </summary>
    Private m_INLINE_TEXT As String = "tỉnh (TP)"
    ''' <summary>
    ''' Last loaded table; its row count decides whether Edit and Delete do anything.
    ''' </summary>
    Private fdtData As DataTable
    ''' <summary>
    ''' Index of the list row to select; -1 means none, and FORM_VIEW clamps it to the current item
    ''' count.
    ''' </summary>
    Private fIndex As Integer = 0
    ''' <summary>
    ''' While False, FORM_VIEW returns at once, so the SelectedIndexChanged events that fire while
    ''' the list is being filled do not redraw the form mid-load.
    ''' </summary>
    Private fLoaded As Boolean

    ''' <summary>
    ''' Stores the action as ActionState, then shows Save/Cancel and editable boxes for New/Update,
    ''' or Add/Edit/Delete, read-only boxes and an enabled list for any other state.
    ''' </summary>
    Private Sub FORM_VIEW(ByVal action As Integer)
        If fLoaded = False Then Return
        'FORM_VIEW(0) -> Hiển thị dữ liệu
        Me.ActionState = action
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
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
            Me.btnAdd.Visible = True
            Me.btnEdit.Visible = True
            Me.btnDelete.Visible = True
            Me.btnSave.Visible = False
            Me.btnCancel.Visible = False
            Me.txtMA_DM.ReadOnly = True
            Me.txtTEN_DM.ReadOnly = True
            Me.lsvList.Enabled = True
        End If
        ' New mode returns before the selection code so the cleared boxes are not refilled from
        ' the list.
        If Me.ActionState = EActionState.actionStateNew Then
            fOBJ = New TinhThanhPhoClass
            Me.txtMA_DM.Clear()
            Me.txtTEN_DM.Clear()
            Me.txtMA_DM.Focus()
            Return
        Else
            ' Clamps the index: with 5 items and fIndex 7 it becomes 4; with no items it becomes
            ' -1 and nothing is selected.
            If Me.lsvList.Items.Count <= 0 Then fIndex = -1
            If fIndex >= Me.lsvList.Items.Count Then fIndex = Me.lsvList.Items.Count - 1
            If fIndex >= 0 Then
                Me.lsvList.Items(fIndex).Selected = True
                Me.lsvList.Items(fIndex).Focused = True
                ' Loads the selected row into fOBJ so ID_TINH is available to Update and Delete.
                Me.fOBJ.ImportFromDR(Me.lsvList.SelectedRow)
                Me.txtMA_DM.Text = fOBJ.MA_TINH
                Me.txtTEN_DM.Text = fOBJ.TEN_TINH

            End If
            ' Update mode keeps the focus on the code box instead of moving it to the list.
            If Me.ActionState = EActionState.actionStateUpdate Then Me.txtMA_DM.Focus() : Return

        End If
        Me.lsvList.Focus()


    End Sub

    ''' <summary>
    ''' Only the code and name are copied; ID_TINH keeps whatever fOBJ already holds, so an edited
    ''' record keeps its own ID.
    ''' </summary>
    Private Sub TranformToObj(ByRef mfOBJ As TinhThanhPhoClass)

        mfOBJ.MA_TINH = txtMA_DM.Text
        mfOBJ.TEN_TINH = txtTEN_DM.Text

    End Sub

    ''' <summary>
    ''' Runs on Shown; the columns are defined before Fill, and fLoaded is set only after the list
    ''' is populated.
    ''' </summary>
    Private Sub frmTINH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.lsvList.DataColumns = New String() {(m_MA_DM + ";" + m_CAPTION_MA),
                            (m_TEN_DM + ";" + m_CAPTION_TEN)}
        fdtData = Me.fOBJ.LoadTable
        Me.ActionState = 0
        If fdtData.Rows.Count > 0 Then
            Me.lsvList.Fill(fdtData)
            Me.lsvList.Select()
            ' Any selection event raised here is ignored because fLoaded is still False; the
            ' FORM_VIEW call below then selects row fIndex (0).
            Me.lsvList.Items(0).Selected = True
        Else
            Me.lsvList.Enabled = False
        End If
        fLoaded = True
        FORM_VIEW(Me.ActionState)
    End Sub

    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' A vertical gradient (90 degrees) spanning the whole form, disposed once the fill is
        ' done.
        Dim LBrush As New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height),
                                                                TELDARA.CoreLib.App.BackColorForm, TELDARA.CoreLib.App.BackColorAlternate, 90.0F)
        e.Graphics.FillRectangle(LBrush, 0, 0, Me.Width, Me.Height)
        LBrush.Dispose()

    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Returns activation to the owning form when this one closes.
        If Not Me.Owner Is Nothing Then Me.Owner.Activate()
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        FORM_VIEW(Me.ActionState)
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        ' Edit is ignored when the table has no rows.
        If fdtData.Rows.Count > 0 Then
            Me.ActionState = EActionState.actionStateUpdate
            FORM_VIEW(Me.ActionState)
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only the code is required; an empty name is accepted.
        If Me.txtMA_DM.Text = "" Then
            TELDARA.CoreLib.Fx.ThongBao("Quý vị chưa nhập mã" + m_INLINE_TEXT + "!",
                                    MessageBoxButtons.OK, MessageBoxIcon.Information,
                                    ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
            Exit Sub
        End If
        TranformToObj(fOBJ)
        If Me.ActionState = EActionState.actionStateNew Then
            ' A new record is rejected if its code is found; an edited record is checked by
            ' passing its own ID as well.
            If fOBJ.Exist(fOBJ.MA_TINH) Then
                TELDARA.CoreLib.Fx.ThongBao("Mã " + m_INLINE_TEXT + " đã tồn tại!",
                                        MessageBoxButtons.OK, MessageBoxIcon.Information,
                                        ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
                Exit Sub
            End If
            fOBJ.Insert()

        ElseIf Me.ActionState = EActionState.actionStateUpdate Then
            If fOBJ.Exist(fOBJ.MA_TINH, fOBJ.ID_TINH) Then
                TELDARA.CoreLib.Fx.ThongBao("Mã " + m_INLINE_TEXT + " này đã tồn tại!",
                                        MessageBoxButtons.OK, MessageBoxIcon.Information,
                                        ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1)
                Exit Sub
            End If
            fOBJ.Update()
        End If
        ' The list is refilled with fLoaded off so selection events during Fill do not call
        ' FORM_VIEW.
        Me.lsvList.Items.Clear()
        fdtData = fOBJ.LoadTable
        fLoaded = False
        Me.lsvList.Fill(fdtData)
        fLoaded = True
        Me.ActionState = 0
        ' Finds the row whose ID matches the saved record so it is selected again; if nothing
        ' matches, fIndex keeps its previous value.
        For i = 0 To Me.lsvList.Items.Count - 1
            If DirectCast(Me.lsvList.Items(i), TELDARA.Controls.ListViewItemEx).RowInfo(m_ID_DM) = fOBJ.ID_TINH Then
                fIndex = i : Exit For
            End If
        Next
        FORM_VIEW(Me.ActionState)
        If Not Me.Owner Is Nothing Then
            ' Marks the owner form for reload because the catalogue changed.
            fx.SetReloadState(Me.Owner, True)
        End If

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        FORM_VIEW(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If fdtData.Rows.Count > 0 Then
            ' Delete proceeds only for a record with a positive ID.
            If fOBJ.ID_TINH > 0 Then
                If TELDARA.CoreLib.Fx.ThongBao("Quý vị có muốn xoá " + m_INLINE_TEXT + " (" + fOBJ.TEN_TINH + ") không?",
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Warning,
                                        ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                    fOBJ.Delete(0)
                    If Not Me.Owner Is Nothing Then
                        fx.SetReloadState(Me.Owner, True)
                    End If
                    ' After deletion the table is reloaded; if it is empty, the list is disabled
                    ' and FORM_VIEW sets fIndex to -1.
                    fdtData = fOBJ.LoadTable
                    Me.lsvList.Items.Clear()
                    Me.ActionState = 0
                    If fdtData.Rows.Count > 0 Then
                        fLoaded = False
                        Me.lsvList.Fill(fdtData)
                        fLoaded = True
                    Else
                        Me.lsvList.Enabled = False
                    End If

                End If
                ' Also runs when the user answers No, restoring the browse view and the current
                ' selection.
                FORM_VIEW(Me.ActionState)
            End If
        End If

    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Shortcuts: F1 help, F2 print, F3 edit, F4 add, Ctrl+F8 delete, F11 toggles maximized, F12
    ''' save, and Esc cancels while editing or otherwise closes. Each button shortcut acts only when
    ''' that button is visible and enabled, which follows the mode FORM_VIEW set.
    ''' </summary>
    Private Sub frmTINH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            Me.ActionHelp()
        ElseIf e.KeyCode = Keys.F2 Then
            If Me.btnPrint.Visible = True And Me.btnPrint.Enabled = True Then
                btnPrint_Click(btnPrint, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            If Me.btnEdit.Visible = True And Me.btnEdit.Enabled = True Then btnEdit_Click(btnEdit, e) : Exit Sub
        ElseIf e.KeyCode = Keys.F4 Then
            If Me.btnAdd.Visible = True And Me.btnAdd.Enabled = True Then btnAdd_Click(btnAdd, e) : Exit Sub
        ElseIf e.KeyCode = Keys.F5 Then

        ElseIf e.KeyCode = Keys.F6 Then

        ElseIf e.KeyCode = Keys.F7 Then

        ElseIf e.KeyCode = Keys.F8 And e.Control = True Then
            If Me.btnDelete.Visible = True And Me.btnDelete.Enabled = True Then btnDelete_Click(btnDelete, e) : Exit Sub
        ElseIf e.KeyCode = Keys.F9 Then

        ElseIf e.KeyCode = Keys.F10 Then

        ElseIf e.KeyCode = Keys.F11 Then
            If Me.WindowState = FormWindowState.Normal Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If
        ElseIf e.KeyCode = Keys.F12 Then
            If Me.btnSave.Visible = True And Me.btnSave.Enabled = True Then btnSave_Click(btnSave, e) : Exit Sub
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                If Me.btnCancel.Visible = True And Me.btnCancel.Enabled = True Then btnCancel_Click(btnCancel, e) : Exit Sub
            Else
                If Me.btnClose.Visible = True And Me.btnClose.Enabled = True Then btnClose_Click(btnClose, e) : Exit Sub
            End If
        Else
            ' Keys matched by no branch, including F8 without Ctrl, are passed to HandleNextTAB;
            ' F5 to F7, F9 and F10 have empty branches and do nothing.
            TELDARA.CoreLib.Fx.HandleNextTAB(DirectCast(sender, Form), e)
        End If

    End Sub

    ''' <summary>
    ''' Records the focused item's index and redraws the boxes in the current mode; an empty list
    ''' sets fIndex to -1.
    ''' </summary>
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If Me.lsvList.Items.Count <= 0 Then
            fIndex = -1
        Else
            If Not Me.lsvList.FocusedItem Is Nothing Then
                fIndex = Me.lsvList.FocusedItem.Index
                FORM_VIEW(Me.ActionState)
            End If
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

    End Sub
End Class
