' Lists the records returned by fOBJ.LoadTable in lsvList and lets the user browse, add, edit and
' delete them through the two text boxes. Each handler sets ActionState and then calls FORM_VIEW,
' which switches the buttons and read-only state and reloads the fields from the list row at
' fIndex. fLoaded makes FORM_VIEW return at once until the Shown handler has filled the list. It
' is also cleared around each refill, so a FORM_VIEW call raised during Fill does nothing. After a
' save, fIndex is moved to the saved row's position so that row stays selected.
Imports TELDARA.CoreLib
Partial Public Class QuocGiaForm
    Inherits TELDARA.CoreLib.FormBase16
    ''' <summary>
    ''' Holds the last loaded table; Edit and Delete do nothing when it has no rows.
    ''' </summary>
    Private fdtData As DataTable
    ''' <summary>
    ''' Holds the record on screen: FORM_VIEW fills it from the selected row, and New mode replaces
    ''' it with a fresh instance that Save then inserts.
    ''' </summary>
    Public fOBJ As QuocGiaClass = New QuocGiaClass
    ''' <summary>
    ''' The list position to show; -1 means no row, and FORM_VIEW clamps it to the list size.
    ''' </summary>
    Dim fIndex As Integer = 0
    Dim fLoaded As Boolean
    Private m_MA_DM As String
    Private m_TEN_DM As String

    ''' <summary>
    ''' A New or Update action gives the editing layout with the list disabled; any other value,
    ''' such as 0, gives the browse layout.
    ''' </summary>
    Private Sub FORM_VIEW(ByVal action As Integer)
        If Not fLoaded Then Exit Sub
        Me.ActionState = action
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            Me.SetControlsVisible(False, btnAdd, btnDelete, btnEdit, btnPrint)
            Me.SetControlsVisible(True, btnCancel, btnSave)
            txtTEN_DM.ReadOnly = False
            txtMA_DM.ReadOnly = False
            txtMA_DM.Focus()
            lsvList.Enabled = False
        Else
            Me.SetControlsVisible(True, btnAdd, btnDelete, btnEdit, btnPrint)
            Me.SetControlsVisible(False, btnCancel, btnSave)
            txtMA_DM.ReadOnly = True
            txtTEN_DM.ReadOnly = True
            lsvList.Enabled = True
        End If

        If Me.ActionState = EActionState.actionStateNew Then
            fOBJ = New QuocGiaClass
            txtMA_DM.Clear()
            txtTEN_DM.Clear()
            txtMA_DM.Focus()
        Else
            ' Clamping example: if the list shrinks from 5 items to 3 while fIndex is 4, it
            ' becomes 2; an empty list gives -1, and the text boxes keep their previous text.
            If lsvList.Items.Count <= 0 Then fIndex = -1
            If fIndex >= lsvList.Items.Count Then fIndex = lsvList.Items.Count - 1
            If fIndex >= 0 Then
                lsvList.Items(fIndex).Selected = True
                lsvList.Items(fIndex).Focused = True
                ' The ID_QGIA later used by Update and Delete comes from this row.
                fOBJ.GETfromDR(lsvList.SelectedRow)
                txtMA_DM.Text = fOBJ.MA_QGIA
                txtTEN_DM.Text = fOBJ.TEN_QGIA
            End If
            If Me.ActionState = EActionState.actionStateUpdate Then
                txtMA_DM.Focus()
            Else
                lsvList.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies only the code and name, so on update the ID read from the selected row is kept.
    ''' </summary>
    Private Sub TranformToObj(ByRef mfOBJ As QuocGiaClass)
        mfOBJ.MA_QGIA = txtMA_DM.Text
        mfOBJ.TEN_QGIA = txtTEN_DM.Text
    End Sub

    ''' <summary>
    ''' Runs on Shown, after the form is displayed, rather than on Load.
    ''' </summary>
    Private Sub frmQGIA_Load(sender As Object, e As EventArgs) Handles Me.Shown
        Me.lsvList.DataColumns = {"MA_QGIA;Mã Quốc Gia;130", "TEN_QGIA;Tên Quốc Gia;378"}
        fdtData = fOBJ.LoadTable
        Me.ActionState = 0
        'Nạp dữ liệu lên lsvList
        If fdtData.Rows.Count > 0 Then
            lsvList.Fill(fdtData)
            lsvList.Select()
            ' fIndex starts at 0, so the first record is shown by the FORM_VIEW call below.
            lsvList.Items(0).Selected = True
        Else
            lsvList.Enabled = False
        End If
        fLoaded = True
        FORM_VIEW(Me.ActionState)
    End Sub


    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The 90 degree angle makes the gradient run from top to bottom across the whole form.
        Using myBrush As New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), TELDARA.CoreLib.App.BackColorForm, TELDARA.CoreLib.App.BackColorAlternate, 90.0F)
            e.Graphics.FillRectangle(myBrush, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Gives focus back to the owning form when this one closes.
        If Me.Owner Is Nothing = False Then Me.Owner.Activate()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Me.ActionState = EActionState.actionStateNew
        FORM_VIEW(Me.ActionState)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If fdtData.Rows.Count <= 0 Then Exit Sub
        Me.ActionState = EActionState.actionStateUpdate
        FORM_VIEW(Me.ActionState)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' An empty code is rejected before the object or the database is touched.
        If txtMA_DM.Text = "" Then
            Fx.ThongBao("Nhập mã quốc gia!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        TranformToObj(fOBJ)
        If Me.ActionState = EActionState.actionStateNew Then
            If fOBJ.Exist(fOBJ.MA_QGIA) Then
                Fx.ThongBao("Mã quốc gia đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            fOBJ.Insert()
        ElseIf Me.ActionState = EActionState.actionStateUpdate Then
            ' On update, the record's own ID is passed along with the code.
            If fOBJ.Exist(fOBJ.MA_QGIA, fOBJ.ID_QGIA) Then
                Fx.ThongBao("Mã quốc gia đã tồn tại!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            fOBJ.Update()
        End If
        lsvList.Items.Clear()
        fdtData = fOBJ.LoadTable()
        ' Keeps FORM_VIEW from running while the list is refilled.
        fLoaded = False
        lsvList.Fill(fdtData)
        fLoaded = True
        Me.ActionState = 0
        ' Finds the saved record by ID; for example, if it now sits third, fIndex becomes 2. If
        ' nothing matches, fIndex keeps its old value.
        For iPos As Integer = 0 To lsvList.Items.Count - 1
            If CType(Me.lsvList.Items(iPos), TELDARA.Controls.ListViewItemEx).RowInfo("ID_QGIA") = fOBJ.ID_QGIA Then
                fIndex = iPos
                Exit For
            End If
        Next
        FORM_VIEW(Me.ActionState)
        If Me.Owner Is Nothing = False Then
            ' Sets the owner's ReLoad property to True, found by name through the property helper.
            TELDARA.Extensions.PropertyHelper.SetValue(Me.Owner, TELDARA.Extensions.PropertyHelper.GetName(Of FormBase, Boolean)(Function(t As FormBase) t.ReLoad), True)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.ActionState = 0
        FORM_VIEW(Me.ActionState)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If fdtData.Rows.Count <= 0 Then Exit Sub
        ' There is no record to delete unless a positive ID was loaded.
        If fOBJ.ID_QGIA <= 0 Then Exit Sub
        If Fx.ThongBao("Quý vị có muốn xoá quốc gia(" + fOBJ.TEN_QGIA + ")không?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
            fOBJ.Delete(fOBJ.ID_QGIA)
            fdtData = fOBJ.LoadTable()
            lsvList.Items.Clear()
            Me.ActionState = 0
            ' If the table is now empty the list is disabled, and FORM_VIEW then clamps fIndex to
            ' -1.
            If fdtData.Rows.Count > 0 Then
                fLoaded = False
                lsvList.Fill(fdtData)
                fLoaded = True
            Else
                lsvList.Enabled = False
            End If
        End If
        ' Also runs when the user answers No, which simply redisplays the selected row.
        FORM_VIEW(Me.ActionState)
        If Me.Owner Is Nothing = False Then
            Fx.SetReloadState(Me.Owner, True)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each key acts only when its button is visible and enabled, so the keys follow the mode set
    ''' by FORM_VIEW. F1 is help, F2 print, F3 edit, F4 add, Ctrl+F8 delete, F11 toggles maximized,
    ''' F12 saves, and Escape cancels an edit or closes the form.
    ''' </summary>
    Private Sub frmQGIA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Me.ActionHelp()
        ElseIf e.KeyCode = Keys.F2 Then
            If btnPrint.Visible AndAlso btnPrint.Enabled Then btnPrint_Click(btnPrint, e)
        ElseIf e.KeyCode = Keys.F3 Then
            If btnEdit.Visible AndAlso btnEdit.Enabled Then btnEdit_Click(btnEdit, e)
        ElseIf e.KeyCode = Keys.F4 Then
            If btnAdd.Visible AndAlso btnAdd.Enabled Then btnAdd_Click(btnAdd, e)
        ElseIf e.KeyCode = Keys.F5 Then
        ElseIf e.KeyCode = Keys.F6 Then
        ElseIf e.KeyCode = Keys.F7 Then
        ElseIf e.Control And e.KeyCode = Keys.F8 Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then btnDelete_Click(btnDelete, e)
        ElseIf e.KeyCode = Keys.F9 Then
        ElseIf e.KeyCode = Keys.F10 Then
        ElseIf e.KeyCode = Keys.F11 Then
            If Me.WindowState = FormWindowState.Normal Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If
        ElseIf e.KeyCode = Keys.F12 Then
            If btnSave.Visible AndAlso btnSave.Enabled Then btnSave_Click(btnSave, e)
        ElseIf e.KeyCode = Keys.Escape Then
            If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
                If btnCancel.Visible AndAlso btnCancel.Enabled Then btnCancel_Click(btnCancel, e)
            Else
                If btnClose.Visible AndAlso btnClose.Enabled Then btnClose_Click(btnClose, e)
            End If
        Else
            Call Fx.HandleNextTAB(CType(sender, Form), e) 'Soát phím enter
        End If
    End Sub

    ''' <summary>
    ''' Follows the user's click: stores the focused row's index and redraws the fields from it.
    ''' </summary>
    Private Sub lsvList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        If lsvList.Items.Count <= 0 Then
            fIndex = -1
            Exit Sub
        End If
        ' FocusedItem can be Nothing while the selection is changing; in that case the display is
        ' left as it is.
        If lsvList.FocusedItem Is Nothing = False Then
            fIndex = lsvList.FocusedItem.Index
            FORM_VIEW(Me.ActionState)
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    End Sub
End Class
