' Maintains a list of TienTeClass records in a form. A list view shows the loaded DataTable, and
' the fields below it show whichever row is selected. Selecting a row copies it into the shared
' fOBJTIEN_TE object and then into the text boxes and option buttons. Add and Edit unlock those
' controls through FORM_VIEW, and Save writes the typed values into the DataTable, passes the
' whole table to EntryUpdate, then reloads and refills the list. The fLoad flag and the Index
' field tie these steps together: fLoad blocks selection handling until the first fill, and Index
' holds the list position to restore after Save, Cancel or Delete.
Imports TELDARA.CoreLib

Public Class TienTeForm
    ''' <summary>
    ''' Working copy of the records; Save edits its rows in place and then replaces it with a fresh
    ''' LoadTable result.
    ''' </summary>
    Private fdtTIEN_TE As DataTable
    Private dtcaption As DataTable
    ''' <summary>
    ''' The record currently shown in the fields; selection, Save and Delete all read or overwrite
    ''' it, so its ID_TT is what RememberIndex and Delete search the list for.
    ''' </summary>
    Private fOBJTIEN_TE As New TienTeClass
    ''' <summary>
    ''' List position to reselect after Save in Edit mode, after Cancel, or after Delete; set by
    ''' RememberIndex and by btnDelete_Click.
    ''' </summary>
    Dim Index As Integer = 0
    ''' <summary>
    ''' Stays False until the first fill in frmTT_Load finishes, so lsvTT_SelectedIndexChanged
    ''' ignores the selection changes that filling causes.
    ''' </summary>
    Dim fLoad As Boolean = False
    ''' <summary>
    ''' Switches the form between entry mode (AddNew or Edit) and browse mode. It swaps which
    ''' buttons are visible and locks or unlocks the inputs.
    ''' </summary>
    Private Sub FORM_VIEW(ByVal action As Integer)
        Me.ActionState = action
        If Me.ActionState = eAction.AddNew Or Me.ActionState = eAction.Edit Then

            txtMATT.ReadOnly = False
            txtTENTT.ReadOnly = False
            optNOITE.Enabled = True
            optNGOAITE.Enabled = True

            Me.SetControlsVisible(False, btnAdd, btnDelete, btnEdit, btnPrint)
            Me.SetControlsVisible(True, btnCancel, btnSave)
            ' Disabling the list means the user cannot select another row mid-entry, which would
            ' overwrite the fields and fOBJTIEN_TE.
            lsvTT.Enabled = False
            txtMATT.Focus()

            ' Only a new record starts blank, with optNGOAITE preselected; Edit keeps the values
            ' already displayed.
            If Me.ActionState = eAction.AddNew Then
                txtMATT.Clear()
                txtTENTT.Clear()
                optNOITE.Checked = False
                optNGOAITE.Checked = True
            End If
        Else
            txtMATT.ReadOnly = True
            txtTENTT.ReadOnly = True
            optNOITE.Enabled = False
            optNGOAITE.Enabled = False

            Me.SetControlsVisible(True, btnAdd, btnDelete, btnEdit, btnPrint)
            Me.SetControlsVisible(False, btnCancel, btnSave)
            lsvTT.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Copies the input controls into the object. NOI_TE is True only when optNOITE is checked, and
    ''' USER_ID comes from the session rather than the form.
    ''' </summary>
    Private Sub TransformtoOBJ(ByRef OBJTT As TienTeClass)
        OBJTT.MA_TT = txtMATT.Text
        OBJTT.TEN_TT = txtTENTT.Text
        If optNOITE.Checked Then
            OBJTT.NOI_TE = True
        Else
            OBJTT.NOI_TE = False
        End If
        OBJTT.USER_ID = SessionHelper.UserID
    End Sub

    ''' <summary>
    ''' Builds a detached row with the table's schema from the input controls. ID_TT is left unset,
    ''' and the row stays outside the table until the caller adds it.
    ''' </summary>
    Private Function TransformtoROW(ByVal mTable As DataTable) As DataRow

        Dim rowTT As DataRow = mTable.NewRow
        rowTT("MA_TT") = txtMATT.Text
        rowTT("TEN_TT") = txtTENTT.Text
        If optNOITE.Checked Then
            rowTT("NOI_TE") = True
        Else
            rowTT("NOI_TE") = False
        End If
        Return rowTT

    End Function

    ''' <summary>
    ''' Sets both option buttons explicitly, so exactly one of them is checked for any record shown.
    ''' </summary>
    Private Sub DisplayForm(ByVal mfOBJTT As TienTeClass)

        txtMATT.Text = mfOBJTT.MA_TT
        txtTENTT.Text = mfOBJTT.TEN_TT
        If mfOBJTT.NOI_TE = True Then
            optNOITE.Checked = True
            optNGOAITE.Checked = False
        Else
            optNOITE.Checked = False
            optNGOAITE.Checked = True
        End If

    End Sub
    ''' <summary>
    ''' Runs on Shown rather than Load. When the table has rows, it selects the first item and shows
    ''' it; otherwise the fields keep their designer values.
    ''' </summary>
    Private Sub frmTT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        fdtTIEN_TE = fOBJTIEN_TE.LoadTable

        If fdtTIEN_TE.Rows.Count > 0 Then
            lsvTT.Fill(fdtTIEN_TE)

            lsvTT.Select()
            lsvTT.Items(0).Selected = True
            fOBJTIEN_TE.ImportFromDR(CType(lsvTT.Items(0), Controls.ListViewItemEx).RowInfo)
            DisplayForm(fOBJTIEN_TE)
        End If
        ' fLoad is set only after the initial selection, so that selection was shown here rather
        ' than by the change handler.
        fLoad = True
        FORM_VIEW(Me.ActionState)
    End Sub

    ''' <summary>
    ''' Paints a vertical (90 degree) gradient over the whole form on every paint.
    ''' </summary>
    Private Sub Form_Paint(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' create the gradient brush
        Dim brush As New System.Drawing.Drawing2D.LinearGradientBrush( _
            New Rectangle(0, 0, Me.Width, Me.Height), _
            App.BackColorForm, _
            App.BackColorAlternate, 90 _
            )

        e.Graphics.FillRectangle(brush, 0, 0, Me.Width, Me.Height)
        ' A new brush is created for each paint, so it is disposed here to avoid leaking a GDI
        ' object per repaint.
        brush.Dispose()
    End Sub

    ''' <summary>
    ''' Returns focus to the owner window when this form closes.
    ''' </summary>
    Private Sub Form_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    ''' <summary>
    ''' F1 runs help, F3 Edit, F4 Add, Ctrl+F8 Delete, F11 toggles maximize, and F12 Save. Each call
    ''' happens only if its button is visible and enabled, so the keys follow the current mode. The
    ''' empty branches swallow F2, F5 to F7, F9 and F10.
    ''' </summary>
    Private Sub frmTT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Implement the short-key
        If e.KeyCode = Keys.F1 Then 'Call Help
            ActionHelp()
        ElseIf e.KeyCode = Keys.F2 Then

        ElseIf e.KeyCode = Keys.F3 Then

            If Me.btnEdit.Visible = True AndAlso Me.btnEdit.Enabled Then
                btnEdit_Click(btnEdit, e)
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If Me.btnAdd.Visible = True AndAlso Me.btnAdd.Enabled Then
                btnAdd_Click(btnAdd, e)
            End If
        ElseIf e.KeyCode = Keys.F5 Then

        ElseIf e.KeyCode = Keys.F6 Then

        ElseIf e.KeyCode = Keys.F7 Then

        ElseIf e.Control And e.KeyCode = Keys.F8 Then
            If Me.btnDelete.Visible = True AndAlso Me.btnDelete.Enabled Then
                btnDelete_Click(btnDelete, e)
            End If

        ElseIf e.KeyCode = Keys.F9 Then

        ElseIf e.KeyCode = Keys.F10 Then

        ElseIf e.KeyCode = Keys.F11 Then
            If Me.WindowState = FormWindowState.Normal Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If
        ElseIf e.KeyCode = Keys.F12 Then

            If Me.btnSave.Visible = True AndAlso Me.btnSave.Enabled Then
                btnSave_Click(btnSave, e)
            End If
        ElseIf e.KeyCode = Keys.Escape Then

            ' In entry mode Escape acts as Cancel; in browse mode it acts as Close.
            If Me.ActionState = eAction.AddNew Or Me.ActionState = eAction.Edit Then
                If Me.btnCancel.Visible = True AndAlso Me.btnCancel.Enabled Then
                    btnCancel_Click(btnCancel, e)
                End If
            Else
                If Me.btnClose.Visible = True AndAlso Me.btnClose.Enabled Then
                    btnClose_Click(btnClose, e)
                End If
            End If
        Else
            ' Every key not matched above, including plain F8, is passed to Fx.HandleNextTAB.
            TELDARA.CoreLib.Fx.HandleNextTAB(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' A visible Save button means entry mode. Here the user chooses Yes to save, No to discard and
    ''' close, or Cancel to stay.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If btnSave.Visible Then
            Dim ds As DialogResult = ThongBao("Quý vị có muốn lưu không?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, , eDefaultButton.Button2)
            If ds = DialogResult.No Then
                Me.Close()
            ElseIf ds = DialogResult.Yes Then
                btnSave_Click(btnSave, e)
                ' A successful save hides btnSave through FORM_VIEW(eAction.None). A failed check
                ' exits Save early and leaves btnSave visible, so the form stays open.
                If Not btnSave.Visible Then
                    Me.Close()
                End If
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = eAction.AddNew
        ' Stores the current record's list position, so Cancel can return to it.
        RememberIndex()
        FORM_VIEW(eAction.AddNew)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Edit does nothing on an empty list, because there is no record to change.
        If lsvTT.Items.Count > 0 Then
            Me.ActionState = eAction.Edit
            RememberIndex()
            FORM_VIEW(Me.ActionState)
        End If
    End Sub

    ''' <summary>
    ''' Finds the list position whose row has the current record's ID_TT. For example, with IDs 3,
    ''' 7, 9 and a current ID of 7, Index becomes 1. With no match, Index keeps its old value.
    ''' </summary>
    Private Sub RememberIndex()
        Dim i As Integer
        For i = 0 To lsvTT.Items.Count - 1

            If CType(CType(lsvTT.Items(i), Controls.ListViewItemEx).RowInfo()("ID_TT"), Integer) = fOBJTIEN_TE.ID_TT Then
                Index = i
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks the entered code, applies the change to fdtTIEN_TE, saves the whole table with
    ''' EntryUpdate, reloads it, then returns to browse mode with the affected item selected.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If txtMATT.Text <> "" Then
            TransformtoOBJ(fOBJTIEN_TE)
        Else
            ThongBao("Nhập mã Loại tiền!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' AddNew checks the code with Exist alone; Edit also passes the current ID_TT.
        If Me.ActionState = eAction.AddNew Then
            If fOBJTIEN_TE.Exist(txtMATT.Text) Then
                ThongBao("Mã Loại tiền đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Dim rowTT As DataRow
                rowTT = TransformtoROW(fdtTIEN_TE)
                fdtTIEN_TE.Rows.Add(rowTT)
                If fOBJTIEN_TE.NOI_TE Then
                    ' The new row is the last one, so the loop stops at Count - 2 and clears
                    ' NOI_TE on every earlier row. This leaves the new row as the only one with
                    ' NOI_TE True.
                    For i As Integer = 0 To fdtTIEN_TE.Rows.Count - 2
                        fdtTIEN_TE.Rows(i)("NOI_TE") = False
                    Next
                End If
            End If
        ElseIf Me.ActionState = eAction.Edit Then


            If fOBJTIEN_TE.Exist(txtMATT.Text, fOBJTIEN_TE.ID_TT) Then
                ThongBao("Mã Loại tiền đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Dim ID_TT As Integer
                If fOBJTIEN_TE.NOI_TE Then
                    ' The local ID_TT holds a row index, not an ID. The loop sets NOI_TE True on
                    ' the matching row and False on all others.
                    For i As Integer = 0 To fdtTIEN_TE.Rows.Count - 1
                        If CType(fdtTIEN_TE.Rows(i)("ID_TT"), Integer) <> fOBJTIEN_TE.ID_TT Then
                            fdtTIEN_TE.Rows(i)("NOI_TE") = False
                        Else
                            fdtTIEN_TE.Rows(i)("NOI_TE") = True
                            ID_TT = i
                        End If
                    Next
                Else
                    ' When NOI_TE is unchecked, only the edited row's flag changes; other rows
                    ' keep their values.
                    For i As Integer = 0 To fdtTIEN_TE.Rows.Count - 1
                        If CType(fdtTIEN_TE.Rows(i)("ID_TT"), Integer) = fOBJTIEN_TE.ID_TT Then
                            fdtTIEN_TE.Rows(i)("NOI_TE") = False
                            ID_TT = i
                        End If
                    Next
                End If
                fdtTIEN_TE.Rows(ID_TT)("MA_TT") = txtMATT.Text.ToString
                fdtTIEN_TE.Rows(ID_TT)("TEN_TT") = txtTENTT.Text.ToString
            End If
        End If
        ' The whole table is handed to EntryUpdate, and the reload then picks up any values set on
        ' the stored rows, such as ID_TT for new ones.
        fOBJTIEN_TE.EntryUpdate(fdtTIEN_TE)
        fdtTIEN_TE = fOBJTIEN_TE.LoadTable()
        lsvTT.Items.Clear()

        lsvTT.Fill(fdtTIEN_TE)
        lsvTT.FormatCaption(dtcaption)
        ' ActionState is saved first because FORM_VIEW overwrites it with eAction.None.
        Dim savedAction As Integer = Me.ActionState
        FORM_VIEW(eAction.None)
        If savedAction = eAction.Edit Then
            lsvTT.Select()
            lsvTT.Items(Index).Focused = True
            lsvTT.Items(Index).Selected = True
            lsvTT.EnsureVisible(Index)
        ElseIf savedAction = eAction.AddNew Then
            ' Selects the item with the largest ID_TT above 1. For example, IDs 1, 4, 2 select
            ' position 1. If no ID exceeds 1, position 0 is used.
            Dim ID_TT = 1
            Dim IndexItem As Integer
            For i As Integer = 0 To lsvTT.Items.Count - 1
                If CType(lsvTT.Items(i), Controls.ListViewItemEx).RowInfo()("ID_TT") > ID_TT Then
                    ID_TT = CType(lsvTT.Items(i), Controls.ListViewItemEx).RowInfo()("ID_TT")
                    IndexItem = i
                End If
            Next
            lsvTT.Select()
            lsvTT.Items(IndexItem).Focused = True
            lsvTT.Items(IndexItem).Selected = True
            lsvTT.EnsureVisible(IndexItem)
            fOBJTIEN_TE.ImportFromDR(CType(lsvTT.Items(IndexItem), Controls.ListViewItemEx).RowInfo)
        End If
        Me.ActionState = eAction.None
        If Me.Owner IsNot Nothing Then
            Fx.SetReloadState(Me.Owner, True)
        End If
    End Sub

    ''' <summary>
    ''' Drops the typed values by reselecting the remembered position and reloading its row into the
    ''' object and fields.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FORM_VIEW(eAction.None)
        If lsvTT.Items.Count > 0 Then
            lsvTT.Select()
            lsvTT.Items(Index).Selected = True
            lsvTT.EnsureVisible(Index)
            If lsvTT.SelectedRow IsNot Nothing Then
                fOBJTIEN_TE.ImportFromDR(lsvTT.SelectedRow)
                DisplayForm(fOBJTIEN_TE)
            End If
        End If
        Me.ActionState = eAction.None
    End Sub

    ''' <summary>
    ''' Finds the current record's list position, refuses rows still in use, asks for confirmation,
    ''' deletes, and then selects a neighbouring item.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim ID_TT As Integer
        If lsvTT.Items.Count > 0 Then
            For ID_TT = 0 To lsvTT.Items.Count - 1
                If CType(CType(lsvTT.Items(ID_TT), Controls.ListViewItemEx).RowInfo()("ID_TT"), Integer) = fOBJTIEN_TE.ID_TT Then
                    Index = ID_TT
                    lsvTT.EnsureVisible(Index)
                    Exit For
                End If
            Next

            'them code kiem tra "không cho xóa tiền khi đã nhập phát sinh trong bit1SoCai"
            If Db.Exist("BITvSoCai", "ID_TT", fOBJTIEN_TE.ID_TT) Then
                ' Deletion is refused when BITvSoCai references this ID_TT; the next branch does
                ' the same for rows in bit1TyGia.
                ThongBao("Xin lỗi, Quý vị không thể xoá danh mục [" & fOBJTIEN_TE.TEN_TT & "]" & vbCrLf & "(Danh mục này đã được sử dụng trên các chứng từ phát sinh)", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf Db.LoadTable(" SELECT * FROM bit1TyGia WHERE ID_TT = " & fOBJTIEN_TE.ID_TT).Rows.Count > 0 Then
                ThongBao("Loại tiền đã tồn tại trong bảng tỷ giá", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Dim ds As DialogResult
                ds = ThongBao("Quý vị có muốn xoá tiền(" & fOBJTIEN_TE.TEN_TT & ")không?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If ds = Windows.Forms.DialogResult.Yes Then
                    fOBJTIEN_TE.Delete(0)
                    If Me.Owner IsNot Nothing Then
                        Fx.SetReloadState(Me.Owner, True)
                    End If
                Else
                    ' When the user says No, the original item is reselected and nothing is
                    ' removed.
                    lsvTT.Select()
                    lsvTT.Items(ID_TT).Focused = True
                    lsvTT.Items(ID_TT).Selected = True
                    Exit Sub
                End If
            End If
            ' Only the list item is removed here; fdtTIEN_TE is not changed.
            lsvTT.REMOVE_ITEM(ID_TT)
            If lsvTT.Items.Count > 0 Then
                ' After removal, the item that followed moves into the deleted position and is
                ' selected. For example, deleting position 1 of 3 selects the former third item.
                If ID_TT < lsvTT.Items.Count Then
                    lsvTT.Select()
                    lsvTT.Items(ID_TT).Focused = True
                    lsvTT.Items(ID_TT).Selected = True
                    Index = ID_TT
                ElseIf ID_TT = lsvTT.Items.Count Then
                    lsvTT.Select()
                    lsvTT.Items(0).Focused = True
                    lsvTT.Items(0).Selected = True
                    Index = 0
                End If
                lsvTT.EnsureVisible(Index)
                fOBJTIEN_TE.ImportFromDR(CType(lsvTT.Items(Index), Controls.ListViewItemEx).RowInfo)
                DisplayForm(fOBJTIEN_TE)
            Else
                ' With no records left, both option buttons are unchecked, a state DisplayForm
                ' never produces.
                txtMATT.Clear()
                txtTENTT.Clear()
                optNGOAITE.Checked = False
                optNOITE.Checked = False
            End If
        Else
            ' On an already empty list, the object is replaced with a blank TienTeClass and shown.
            fOBJTIEN_TE = New TienTeClass
            DisplayForm(fOBJTIEN_TE)

        End If
    End Sub

    Private Sub lsvTT_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTT.SelectedIndexChanged
        ' Each user selection copies the selected row into fOBJTIEN_TE, so the fields and later
        ' Edit or Delete act on that record.
        If fLoad Then
            If lsvTT.SelectedRow IsNot Nothing Then
                fOBJTIEN_TE.ImportFromDR(lsvTT.SelectedRow)
                DisplayForm(fOBJTIEN_TE)
            End If
        End If
    End Sub
End Class
