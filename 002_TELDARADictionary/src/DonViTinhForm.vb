' Maintains a list of unit-of-measure records, each a code and a name, shown in a list view beside
' two text boxes with add, edit, delete, save and cancel buttons. Rows come from
' DonViTinhClass.LoadTable into lsvList, and the selected row is copied into the shared fOBJDVT
' object by GETfromDR and shown by DisplayForm. On save, TranformToObj copies the text boxes back
' into that same object before Insert or Update. FORM_VIEW switches the screen between browse and
' edit modes from ActionState, and index remembers the list position that cancel, save and delete
' return to. After a successful save or delete, the owner form is flagged for reload.
Imports TELDARA.CoreLib
Imports TELDARA.Controls

Public Class DonViTinhForm
    ''' <summary>
    ''' fdtDVT holds the table last returned by LoadTable, and lsvList is filled from it.
    ''' </summary>
    Private fdtDVT, fdtFormat As DataTable
    Private fOBJDVT As New DonViTinhClass
    ''' <summary>
    ''' List position of the record being edited or deleted; cancel and save use it to reselect that
    ''' row once the list is enabled again.
    ''' </summary>
    Private index As Integer = 0
    ''' <summary>
    ''' Gates lsvList_SelectedIndexChanged so it does nothing until the first load has finished.
    ''' </summary>
    Private fLoad As Boolean = False

    ''' <summary>
    ''' Handles Shown rather than Load, so the columns and data are set up once the form is visible.
    ''' </summary>
    Private Sub frmDVT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        lsvList.DataColumns = New String() _
                    {"MA_DVT;Mã đơn vị tính;164", _
                     "TEN_DVT;Tên đơn vị tính;297"}

        fdtDVT = fOBJDVT.LoadTable()
        lsvList.Items.Clear()
        If fdtDVT.Rows.Count > 0 Then
            lsvList.Fill(fdtDVT)
            lsvList.Select()
            lsvList.Items(0).Selected = True
            ' Row 0 is loaded into fOBJDVT here directly, because the selection handler still
            ' ignores events at this point.
            fOBJDVT.GETfromDR(CType(lsvList.Items(0), ListViewItemEx).RowInfo)
            DisplayForm(fOBJDVT)
            ' fLoad is set only after the first fill and the explicit pick of row 0. Selection
            ' events raised while filling are ignored by lsvList_SelectedIndexChanged. If the
            ' table is empty here, fLoad is still set once this check is done.
        End If
        fLoad = True
        ' Opens in whatever mode ActionState already holds; any value other than new or update
        ' gives browse mode.
        FORM_VIEW(ActionState)
    End Sub

    ''' <summary>
    ''' Stores the mode and toggles the controls. New and update unlock the boxes, swap
    ''' add/edit/delete for save/cancel, and disable the list so a click cannot replace fOBJDVT
    ''' mid-edit. Any other value, such as the 0 used by cancel and save, restores browse mode.
    ''' </summary>
    Private Sub FORM_VIEW(ByVal action As Integer)
        ActionState = action
        If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
            txtMADVT.ReadOnly = False
            txtTENDVT.ReadOnly = False

            txtMADVT.Focus()
            btnAdd.Visible = False
            btnEdit.Visible = False
            btnDelete.Visible = False
            btnSave.Visible = True
            btnCancel.Visible = True

            lsvList.Enabled = False

            ' Only new clears the boxes; update keeps the current record's values for editing.
            If ActionState = EActionState.actionStateNew Then
                txtMADVT.Clear()
                txtTENDVT.Clear()
            End If
        Else
            txtMADVT.ReadOnly = True
            txtTENDVT.ReadOnly = True

            btnAdd.Visible = True
            btnEdit.Visible = True
            btnDelete.Visible = True
            btnSave.Visible = False
            btnCancel.Visible = False
            lsvList.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows only the code and name; other fields such as ID_DVT stay in the object and are not
    ''' displayed.
    ''' </summary>
    Private Sub DisplayForm(ByVal mfOBJ As DonViTinhClass)
        With mfOBJ
            txtMADVT.Text = .MA_DVT
            txtTENDVT.Text = .TEN_DVT
        End With
    End Sub

    ''' <summary>
    ''' Writes the typed values into the shared fOBJDVT while keeping the ID_DVT of the last
    ''' selected row, which the update branch of btnSave_Click relies on.
    ''' </summary>
    Private Sub TranformToObj()
        With fOBJDVT

            .MA_DVT = txtMADVT.Text
            .TEN_DVT = txtTENDVT.Text
            .USER_ID = SessionHelper.UserID
        End With
    End Sub

    ''' <summary>
    ''' Paints the whole form with a 90-degree gradient between two app colors; a new brush is
    ''' created on each Paint, so it is disposed at the end.
    ''' </summary>
    Private Sub Form_Paint(ByVal sender As Object, ByVal e As system.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As New System.Drawing.Drawing2D.LinearGradientBrush( _
          New Rectangle(0, 0, Me.Width, Me.Height), _
           App.BackColorForm, _
           App.BackColorAlternate, _
          90)
        e.Graphics.FillRectangle(g, 0, 0, Me.Width, Me.Height)
        g.Dispose()
    End Sub

    Private Sub Form_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub

    ''' <summary>
    ''' A visible save button means edit mode, so closing asks first. No discards and closes. Yes
    ''' closes only if the save succeeded, which shows as the save button being hidden again,
    ''' because failed checks exit with it still visible. Cancel keeps the form open.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        If btnSave.Visible = True Then

            Dim rs As DialogResult = Fx.ThongBao( _
                                    "Quý vị có muốn lưu không?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            If rs = DialogResult.No Then
                Me.Close()
            ElseIf rs = DialogResult.Yes Then
                btnSave_Click(btnSave, e)
                If btnSave.Visible = False Then Me.Close()

            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        ActionState = EActionState.actionStateNew
        Call FORM_VIEW(ActionState)
    End Sub

    ''' <summary>
    ''' Finds the current record's list position before entering update mode, so cancel can return
    ''' to it; with an empty list, edit does nothing.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        If lsvList.Items.Count > 0 Then
            ActionState = EActionState.actionStateUpdate
            Dim i As Integer
            For i = 0 To lsvList.Items.Count - 1
                ' The loop does not stop at a match, so if IDs repeat, the last match wins.
                If CInt(CType(lsvList.Items(i), ListViewItemEx).RowInfo("ID_DVT")) = fOBJDVT.ID_DVT Then index = i
            Next
            Call FORM_VIEW(ActionState)
        End If
    End Sub

    ''' <summary>
    ''' Goes back to browse mode and reloads the row at index from the list, which discards whatever
    ''' was typed into the boxes.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ActionState = 0
        Call FORM_VIEW(0)
        If lsvList.Items.Count > 0 Then
            lsvList.Select()
            lsvList.Items(index).Selected = True
            lsvList.EnsureVisible(index)
            fOBJDVT.GETfromDR(lsvList.SelectedRow)
            With fOBJDVT
                txtMADVT.Text = .MA_DVT
                txtTENDVT.Text = .TEN_DVT
            End With
        End If
    End Sub

    ''' <summary>
    ''' A code is required, and the object is filled from the boxes before any duplicate check. New
    ''' records check the code alone; updates pass the record's ID_DVT as well. Each failed check
    ''' shows a message and exits with the form still in edit mode.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click

        If txtMADVT.Text <> "" Then
            TranformToObj()
        Else
            Fx.ThongBao( _
                    "Nhập mã đơn vị tính!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If

        If ActionState = EActionState.actionStateNew Then
            If Not fOBJDVT.Exist(txtMADVT.Text) Then
                fOBJDVT.Insert()
            Else
                Fx.ThongBao( _
                                "Mã đơn vị tính đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If
        ElseIf ActionState = EActionState.actionStateUpdate Then
            If Not fOBJDVT.Exist(fOBJDVT.MA_DVT, fOBJDVT.ID_DVT) Then
                fOBJDVT.Update()
            Else
                Fx.ThongBao( _
                                "Mã đơn vị tính đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If
        End If
        ' Refills the list after a successful write so it matches the stored data.
        fdtDVT = fOBJDVT.LoadTable()
        lsvList.Fill(fdtDVT)
        lsvList.FormatCaption(fdtFormat)
        ' ActionState is captured because FORM_VIEW(0) overwrites it, and the branch below depends
        ' on the mode that was saved.
        Dim savedAction As Integer = ActionState
        FORM_VIEW(0)
        ' For 31, the row at index is reselected; for 21, the refilled list is searched by the
        ' object's ID_DVT to find the saved row, which is then reloaded into fOBJDVT.
        If savedAction = 31 Then
            lsvList.Select()
            lsvList.Items(index).Focused = True
            lsvList.Items(index).Selected = True
            lsvList.EnsureVisible(index)
        ElseIf savedAction = 21 Then
            ' x starts at 0, so if no row matches, the first row is selected.
            Dim i, x As Integer
            For i = 0 To lsvList.Items.Count - 1
                If CInt(CType(lsvList.Items(i), ListViewItemEx).RowInfo("ID_DVT").ToString) = fOBJDVT.ID_DVT Then
                    x = i
                    Exit For
                End If
            Next
            lsvList.Select()
            lsvList.Items(x).Focused = True
            lsvList.Items(x).Selected = True
            lsvList.EnsureVisible(x)
            fOBJDVT.GETfromDR(CType(lsvList.Items(x), ListViewItemEx).RowInfo)

        End If
        ActionState = 0
        If Me.Owner IsNot Nothing Then Fx.SetReloadState(Me.Owner, True)
    End Sub

    ''' <summary>
    ''' Maps function keys to button actions, each guarded by its button's visibility so it only
    ''' acts in the matching mode: F3 edit, F4 add, Ctrl+F8 delete in browse mode, F12 save, F11
    ''' toggles maximized, and Escape cancels an edit or closes. F7, and F10 in edit mode, are
    ''' consumed; other keys go to HandleNextTAB.
    ''' </summary>
    Private Sub frmDVT_KeyDown(ByVal sender As Object, ByVal e As system.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            ActionHelp()
            Exit Sub
        End If

        If e.KeyCode = Keys.F3 And btnEdit.Visible And btnEdit.Enabled = True Then
            btnEdit_Click(btnEdit, e)
            Exit Sub
        End If

        If e.KeyCode = Keys.F4 And btnAdd.Visible And btnAdd.Enabled = True Then
            btnAdd_Click(btnAdd, e)
            Exit Sub
        End If

        If e.KeyCode = Keys.F7 Then
            Exit Sub
        End If
        If e.Control AndAlso e.KeyCode = Keys.F8 And btnCancel.Visible = False Then
            btnDelete_Click(btnDelete, e)
            Exit Sub
        End If

        If e.KeyCode = Keys.F10 And btnAdd.Visible = False Then Exit Sub
        If e.KeyCode = Keys.F11 Then
            If Me.WindowState = FormWindowState.Maximized Then
                Me.WindowState = FormWindowState.Normal
            Else
                Me.WindowState = FormWindowState.Maximized
            End If
            Exit Sub
        End If

        If e.KeyCode = Keys.F12 And btnSave.Visible = True Then
            btnSave_Click(btnSave, e)
            Exit Sub
        End If

        If e.KeyCode = Keys.Escape Then
            If ActionState = EActionState.actionStateUpdate Or ActionState = EActionState.actionStateNew Then
                btnCancel_Click(btnCancel, e)
            Else
                btnClose_Click(btnClose, e)
            End If
            Exit Sub
        End If

        Fx.HandleNextTAB(sender, e)
    End Sub

    ''' <summary>
    ''' Finds the current record's row, refuses deletion while BITvNhapXuatHHVT still references its
    ''' ID_DVT, and then asks for confirmation. After a delete, the same position is selected so the
    ''' next row moves into it. Example: deleting row 2 of 4 leaves 3 rows and selects the new row
    ''' 2, while deleting row 3 of 4 makes i equal the new count of 3, so row 0 is selected.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If lsvList.Items.Count > 0 Then
            Dim i As Integer
            For i = 0 To lsvList.Items.Count - 1
                If CInt(CType(lsvList.Items(i), ListViewItemEx).RowInfo("ID_DVT")) = fOBJDVT.ID_DVT Then
                    index = i
                    lsvList.EnsureVisible(index)
                    Exit For
                End If
            Next
            If Db.Exist("BITvNhapXuatHHVT", "ID_DVT", fOBJDVT.ID_DVT, False) Then
                Fx.ThongBao( _
                                "Xin lỗi, Quý vị không thể xoá danh mục [" & fOBJDVT.TEN_DVT & "]" _
                                 & ControlChars.NewLine & "(Danh mục này đã được sử dụng trên các chứng từ phát sinh)", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            End If
            Dim rs As DialogResult = Fx.ThongBao( _
                                    "Quý vị có muốn xoá đơn vị tính(" & fOBJDVT.TEN_DVT & ")không?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            If rs = DialogResult.Yes Then
                fOBJDVT.Delete()
                If Me.Owner IsNot Nothing Then Fx.SetReloadState(Me.Owner, True)
                ' Uses the loop's i, the matched position, because the loop exits early on a
                ' match.
                lsvList.REMOVE_ITEM(i)
                If lsvList.Items.Count > 0 Then
                    If i < lsvList.Items.Count Then
                        lsvList.Select()
                        lsvList.Items(i).Focused = True
                        lsvList.Items(i).Selected = True
                        index = i
                    ElseIf i = lsvList.Items.Count Then
                        lsvList.Select()
                        lsvList.Items(0).Focused = True
                        lsvList.Items(0).Selected = True
                        index = 0
                    End If
                    lsvList.EnsureVisible(index)
                    fOBJDVT.GETfromDR(CType(lsvList.Items(index), ListViewItemEx).RowInfo)
                    DisplayForm(fOBJDVT)
                Else
                    txtMADVT.Clear()
                    txtTENDVT.Clear()

                End If
            Else
                lsvList.Select()
                lsvList.Items(i).Focused = True
                lsvList.Items(i).Selected = True
            End If
        Else
            txtMADVT.Clear()
            txtTENDVT.Clear()

            ' With an empty list, fOBJDVT is replaced by a fresh object so no stale record
            ' remains.
            fOBJDVT = New DonViTinhClass
        End If
    End Sub

    ''' <summary>
    ''' After loading has finished, each selection change copies the chosen row into fOBJDVT and the
    ''' boxes; this is how the shared object follows the user's pick.
    ''' </summary>
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count > 0 And fLoad = True Then
            fOBJDVT.GETfromDR(lsvList.SelectedRow)
            DisplayForm(fOBJDVT)
        End If
    End Sub

End Class
