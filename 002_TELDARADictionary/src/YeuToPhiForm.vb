' Maintains a list of records on a form. The list view shows rows from YeuToPhiClass.LoadTable,
' and three text boxes edit the code, name and note of the selected row. Mode changes go through
' FORM_VIEW, which switches between browse mode and add/edit mode and copies the row at fIndex
' into fOBJ and the text boxes. Buttons and function-key shortcuts route to the same click
' handlers. Save and delete reload the table, refill the list and set the owner form's ReLoad
' flag.
Imports TELDARA.CoreLib
Imports TELDARA.CoreLib.Collections
Imports TELDARA.Controls
Imports TELDARA.Extensions
Public Class YeuToPhiForm
    Inherits FormBase16
    ''' <summary>
    ''' Holds the record being shown or edited. FORM_VIEW replaces it with a fresh object on add and
    ''' refills it from the selected row otherwise; save and delete act on its ID_YTP.
    ''' </summary>
    Private fOBJ As New YeuToPhiClass
#Region "Constructor"
    Sub New()
        InitializeComponent()
    End Sub
#End Region
    ''' <summary>
    ''' Column names used as list-view field keys. m_ID_YTP is also the key read from each item's
    ''' RowInfo when save looks for the saved row.
    ''' </summary>
    Private m_ID_YTP As String = "ID_YTP"
    Private m_MA_DM As String = "MA_YTP"
    Private m_TEN_DM As String = "TEN_YTP"
    Private m_CAPTION_MA As String = "Mã yếu tố quản trị"
    Private m_CAPTION_TEN As String = "Tên yếu tố quản trị"
    Private m_INLINE_TEXT As String = "yếu tố quản trị"
    Private fdtData As DataTable
    ''' <summary>
    ''' Index of the current list item, or -1 when the list is empty. FORM_VIEW clamps it to the
    ''' last item when it runs past the end.
    ''' </summary>
    Private fIndex As Integer = 0
    ''' <summary>
    ''' Stays False until the first load finishes and again during each refill. While it is False,
    ''' FORM_VIEW calls raised by selection changes during a rebuild exit right after setting
    ''' ActionState.
    ''' </summary>
    Private fLoaded As Boolean
    Private Sub FORM_VIEW(ByVal action As Integer)
        Me.ActionState = action
        If Not fLoaded Then Exit Sub
        ' Add and edit disable the list, so the selection, and with it fOBJ, cannot change under
        ' unsaved input.
        If Me.ActionState = enmAction.adAddNew Or Me.ActionState = enmAction.adEdit Then
            Me.SetControlsVisible(False, btnAdd, btnDelete, btnEdit, btnPrint)
            Me.SetControlsVisible(True, btnCancel, btnSave)
            txtTEN_YTP.ReadOnly = False
            txtMA_YTP.ReadOnly = False
            txtGHI_CHU.ReadOnly = False
            txtMA_YTP.Focus()
            lsvList.Enabled = False
        Else
            Me.SetControlsVisible(True, btnAdd, btnDelete, btnEdit, btnPrint)
            Me.SetControlsVisible(False, btnCancel, btnSave)
            txtMA_YTP.ReadOnly = True
            txtTEN_YTP.ReadOnly = True
            txtGHI_CHU.ReadOnly = True
            lsvList.Enabled = True
        End If
        If Me.ActionState = enmAction.adAddNew Then
            ' Save then works on a new object rather than on the previously selected row; whether
            ' it inserts depends on that object's ID_YTP.
            fOBJ = New YeuToPhiClass
            txtMA_YTP.Clear()
            txtTEN_YTP.Clear()
            txtGHI_CHU.Clear()
            txtMA_YTP.Focus()
        Else
            ' The index is clamped before use. With 5 items and fIndex 7, fIndex becomes 4; with
            ' no items it becomes -1 and the text boxes keep their contents.
            If lsvList.Items.Count <= 0 Then fIndex = -1
            If fIndex >= lsvList.Items.Count Then fIndex = lsvList.Items.Count - 1
            If fIndex >= 0 Then
                lsvList.Items(fIndex).Selected = True
                lsvList.Items(fIndex).Focused = True
                ' Re-reading the selected row here is also how Cancel discards edits typed into
                ' the text boxes.
                fOBJ.ImportFromDR(lsvList.SelectedRow)
                txtMA_YTP.Text = fOBJ.MA_YTP
                txtTEN_YTP.Text = fOBJ.TEN_YTP
                txtGHI_CHU.Text = fOBJ.GHI_CHU
            End If
            If Me.ActionState = enmAction.adEdit Then
                txtMA_YTP.Focus()
            Else
                lsvList.Focus()
            End If
        End If
    End Sub
    Private Sub TranformToObj(ByRef mfOBJ As YeuToPhiClass)
        ' Only the three editable fields are copied; ID_YTP stays as loaded, and it decides Update
        ' versus Insert in save.
        mfOBJ.MA_YTP = txtMA_YTP.Text
        mfOBJ.TEN_YTP = txtTEN_YTP.Text
        mfOBJ.GHI_CHU = txtGHI_CHU.Text
    End Sub
    ''' <summary>
    ''' Runs on Shown, not Load. Without permission the form closes before any data is loaded.
    ''' </summary>
    Private Sub frmDTOC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not Me.SetPermission(Me, btnAdd, btnEdit, btnDelete) Then
            Fx.ThongBao(App.Message_NoPermition)
            Me.Close()
            Exit Sub
        End If
        ' Each entry is a field name and a caption separated by a semicolon.
        lsvList.DataColumns = New String() {m_MA_DM & ";" & m_CAPTION_MA, _
                                               m_TEN_DM & ";" & m_CAPTION_TEN, _
                                               "GHI_CHU" & ";" & "Ghi chú"}
        fdtData = fOBJ.LoadTable
        Me.ActionState = enmAction.adActionNone
        If fdtData.Rows.Count > 0 Then
            lsvList.Fill(fdtData)
            lsvList.Select()
            lsvList.Items(0).Selected = True
        Else
            lsvList.Enabled = False
        End If
        ' fLoaded is set only after the fill, so this first FORM_VIEW call shows row 0, since
        ' fIndex starts at 0.
        fLoaded = True
        FORM_VIEW(Me.ActionState)
    End Sub

    ''' <summary>
    ''' Uses the same shortcuts as frmDTOC_KeyDown, except that F9 sets ActionState to adOutSide and
    ''' F11 is not handled.
    ''' </summary>
    Private Sub frmDMTai_khoan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F1 Then
            ActionHelp()
        ElseIf e.KeyCode = Keys.F4 Then                   'Thêm
            If btnAdd.Visible AndAlso btnAdd.Enabled Then
                btnAdd_Click(btnAdd, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then                   'Sửa
            If btnEdit.Visible AndAlso btnEdit.Enabled Then
                btnEdit_Click(btnEdit, e)
            End If
        ElseIf e.Control And e.KeyCode = Keys.F8 Then                   'Xoá
            If btnDelete.Visible AndAlso btnDelete.Enabled Then
                btnDelete_Click(btnDelete, e)
            End If
        ElseIf e.KeyCode = Keys.F9 Then                   'Ngoài luồng
            Me.ActionState = enmAction.adOutSide
        ElseIf e.KeyCode = Keys.F12 Then                   'Lưu
            If btnSave.Visible AndAlso btnSave.Enabled Then
                btnSave_Click(btnSave, e)
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape cancels while adding or editing and closes the form otherwise.
            If Me.ActionState = enmAction.adAddNew Or Me.ActionState = enmAction.adEdit Then
                If btnCancel.Visible AndAlso btnCancel.Enabled Then btnCancel_Click(btnCancel, e)
            Else
                If btnClose.Visible AndAlso btnClose.Enabled Then btnClose_Click(btnClose, e)
            End If
        Else
            Fx.HandleNextTAB(CType(sender, System.Windows.Forms.Form), e)
        End If

    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Returns activation to the owner form.
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub
#Region "Event in ToolStrip"
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = enmAction.adAddNew
        FORM_VIEW(Me.ActionState)
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Edit is ignored when the table is empty.
        If fdtData.Rows.Count > 0 Then
            Me.ActionState = enmAction.adEdit
            FORM_VIEW(Me.ActionState)
        End If
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' An empty code is rejected before fOBJ is changed.
        If txtMA_YTP.Text = "" Then
            Fx.ThongBao("Quý vị chưa nhập mã " & m_INLINE_TEXT & "!")
            Exit Sub
        Else
            TranformToObj(fOBJ)
            ' When ExistExID returns True for this code and ID, save stops with a duplicate-code
            ' message and the form stays in add/edit mode.
            If fOBJ.ExistExID(fOBJ.MA_YTP, fOBJ.ID_YTP) Then
                Fx.ThongBao("Mã " & m_INLINE_TEXT & " đã tồn tại!")
                Exit Sub
            End If
            ' A nonzero ID_YTP means the object came from a loaded row, so it is updated;
            ' otherwise it is inserted.
            If fOBJ.ID_YTP <> 0 Then fOBJ.Update() Else fOBJ.Insert()
            lsvList.Items.Clear()
            fdtData = fOBJ.LoadTable
            fLoaded = False
            lsvList.Fill(fdtData)
            fLoaded = True
            Me.ActionState = enmAction.adActionNone
            ' Finds the saved row by ID so that it is reselected after the refill. If no row
            ' matches, fIndex keeps its old value and FORM_VIEW clamps it.
            For index As Integer = 0 To lsvList.Items.Count - 1
                If CType(lsvList.Items(index), ListViewItemEx).RowInfo(m_ID_YTP) = fOBJ.ID_YTP Then
                    fIndex = index
                    Exit For
                End If
            Next
            FORM_VIEW(Me.ActionState)
            If Me.Owner IsNot Nothing Then
                ' Sets the owner's FormBase.ReLoad property, whose name is resolved from the
                ' lambda, to True.
                PropertyHelper.SetValue(Me.Owner, PropertyHelper.GetName(Of FormBase, Boolean)(Function(t As FormBase) t.ReLoad), True)
            End If
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Returns to browse mode; FORM_VIEW then refills the text boxes from the row at fIndex.
        Me.ActionState = enmAction.adActionNone
        FORM_VIEW(Me.ActionState)
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Nothing is deleted when the table is empty or fOBJ has no positive ID.
        If fdtData.Rows.Count <= 0 OrElse fOBJ.ID_YTP <= 0 Then Exit Sub
        ' Deletion is refused when Db.Exist returns True for this ID_YTP in BITvSoCai2.
        If Db.Exist("BITvSoCai2", "ID_YTP", fOBJ.ID_YTP) Then
            Fx.ThongBao("Xin lỗi, Không thể xóa danh mục đã tồn tại phát sinh trên hệ thống.")
        Else
            If Fx.ThongBao("Quý vị có muốn xoá " & m_INLINE_TEXT & " (" & fOBJ.TEN_YTP & ") không?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                fOBJ.Delete(fOBJ.ID_YTP)
                If Me.Owner IsNot Nothing Then
                    PropertyHelper.SetValue(Me.Owner, PropertyHelper.GetName(Of FormBase, Boolean)(Function(t As FormBase) t.ReLoad), True)
                End If
                ' fIndex is not reset, so FORM_VIEW clamps it. Deleting the last of 3 items leaves
                ' fIndex at 2, and it becomes 1.
                fdtData = fOBJ.LoadTable
                lsvList.Items.Clear()
                Me.ActionState = enmAction.adActionNone
                If fdtData.Rows.Count > 0 Then
                    fLoaded = False
                    lsvList.Fill(fdtData)
                    fLoaded = True
                Else
                    lsvList.Enabled = False
                End If
            End If
            ' Also runs when the user declines, which restores the browse view from the current
            ' row.
            FORM_VIEW(Me.ActionState)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub frmDTOC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ActionHelp()
        ElseIf e.KeyCode = Keys.F2 Then
        ElseIf e.KeyCode = Keys.F3 Then                   'Sửa
            If btnEdit.Visible AndAlso btnEdit.Enabled Then
                btnEdit_Click(btnEdit, e)
            End If
        ElseIf e.KeyCode = Keys.F4 Then                   'Thêm
            If btnAdd.Visible AndAlso btnAdd.Enabled Then
                btnAdd_Click(btnAdd, e)
            End If
        ElseIf e.KeyCode = Keys.F5 Then
        ElseIf e.KeyCode = Keys.F6 Then
        ElseIf e.KeyCode = Keys.F7 Then
        ElseIf e.Control And e.KeyCode = Keys.F8 Then                   'Xoá
            If btnDelete.Visible AndAlso btnDelete.Enabled Then
                btnDelete_Click(btnDelete, e)
            End If
        ElseIf e.KeyCode = Keys.F9 Then
        ElseIf e.KeyCode = Keys.F10 Then
        ElseIf e.KeyCode = Keys.F11 Then
            'fullscreen
            If Me.WindowState = FormWindowState.Normal Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If
        ElseIf e.KeyCode = Keys.F12 Then                   'Lưu
            If btnSave.Visible AndAlso btnSave.Enabled Then
                btnSave_Click(btnSave, e)
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.ActionState = enmAction.adAddNew Or Me.ActionState = enmAction.adEdit Then
                If btnCancel.Visible AndAlso btnCancel.Enabled Then btnCancel_Click(btnCancel, e)
            Else
                If btnClose.Visible AndAlso btnClose.Enabled Then btnClose_Click(btnClose, e)
            End If
        Else
            Fx.HandleNextTAB(CType(sender, System.Windows.Forms.Form), e)
        End If
    End Sub
    ''' <summary>
    ''' Selection changes drive the display: FORM_VIEW reloads the text boxes for the focused item
    ''' in the current mode.
    ''' </summary>
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count <= 0 Then
            fIndex = -1
        ElseIf lsvList.FocusedItem IsNot Nothing Then
            fIndex = lsvList.FocusedItem.Index
            FORM_VIEW(Me.ActionState)
        End If
    End Sub
#End Region

End Class
