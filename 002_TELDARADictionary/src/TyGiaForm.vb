' Runs an edit form for rate records. Each record ties a decimal TY_GIA value to an ID_TT chosen
' from the fdtTT lookup and to an applied date NGAY_AD. On Shown, the lookup and record tables are
' loaded, ListTGTT is filled, and its first row is copied into m_clsTyGia and shown in the inputs.
' m_clsTyGia is the single record every handler reads and writes: list selection loads it, Add and
' Edit switch ActionState through FORM_VIEW, Save copies the inputs into it and inserts or
' updates, and Delete removes it. Index carries the list position from the start of an edit to
' Save, Cancel or Delete.
Imports TELDARA.Controls
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Public Class TyGiaForm
    ''' <summary>
    ''' Rows shown in ListTGTT, loaded on Shown and reloaded after each save.
    ''' </summary>
    Dim fdtTG As DataTable
    ''' <summary>
    ''' Lookup rows bound to cmbTEN_TT, with MA_TT displayed and ID_TT as the value.
    ''' </summary>
    Dim fdtTT As DataTable
    ''' <summary>
    ''' The current record; list selection, DisplayForm, TrasformtoObj, Insert, Update and Delete
    ''' all work on this one instance.
    ''' </summary>
    Dim m_clsTyGia As New TyGiaClass
    Dim m_clsLoaiTien As New TienTeClass
    Dim StrTENTT As String
    Dim One As Integer = 0
    ''' <summary>
    ''' List position of the record being edited or deleted, set by RememberIndex or btnDelete_Click
    ''' and used to reselect a row afterwards.
    ''' </summary>
    Dim Index As Integer = 0
    ''' <summary>
    ''' Stays False until the Shown handler has filled the list, so selection changes during that
    ''' first fill do not overwrite m_clsTyGia.
    ''' </summary>
    Dim fLoad As Boolean = False

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Sets ActionState and switches the form between browsing and editing. In Insert or Update the
    ''' rate box becomes editable, Add, Delete, Edit and Print hide, Save and Cancel show, and the
    ''' list is disabled. Insert also resets the inputs to 0, today and no selection. Any other
    ''' state reverses this.
    ''' </summary>
    Private Sub FORM_VIEW(ByVal action As Integer)
        Me.ActionState = action
        If Me.ActionState = eActionState.Insert Or Me.ActionState = eActionState.Update Then
            Me.txtTG.ReadOnly = False
            Me.SetControlsVisible(False, Me.btnAdd, Me.btnDelete, Me.btnEdit, Me.btnPrint)
            Me.SetControlsVisible(True, Me.btnCancel, Me.btnSave)
            If Me.ActionState = eActionState.Insert Then
                Me.txtTG.Value = 0
                Me.cmbDateTime.Value = Date.Today

                Me.cmbTEN_TT.SelectedValue = -1
                Me.cmbTEN_TT.SelectedValue = -1

            End If
            Me.ListTGTT.Enabled = False
        Else
            Me.txtTG.ReadOnly = True

            Me.SetControlsVisible(True, Me.btnAdd, Me.btnDelete, Me.btnEdit, Me.btnPrint)
            Me.SetControlsVisible(False, Me.btnCancel, Me.btnSave)
            Me.ListTGTT.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the record's rate, ID_TT and date into the inputs; the combo is matched on its
    ''' ValueMember ID_TT.
    ''' </summary>
    Private Sub DisplayForm(ByVal OBJ As TyGiaClass)
        Me.txtTG.Value = OBJ.TY_GIA
        Me.cmbTEN_TT.SelectedValue = OBJ.ID_TT
        Me.cmbDateTime.Value = OBJ.NGAY_AD
    End Sub
    ''' <summary>
    ''' Reverse of DisplayForm. The date keeps only its Date part, so the duplicate checks in
    ''' btnSave_Click compare whole days. The current session user is stamped on the record.
    ''' </summary>
    Private Sub TrasformtoObj(ByRef fOBJ As TyGiaClass)
        fOBJ.ID_TT = CInt(Me.cmbTEN_TT.SelectedValue)
        fOBJ.TY_GIA = CDec(DataHelper.GetValue(Me.txtTG.Value, 0))
        fOBJ.NGAY_AD = Me.cmbDateTime.Value.Date
        fOBJ.USER_ID = SessionHelper.UserID
    End Sub
    ''' <summary>
    ''' Runs on Shown, not Load. The combo is bound before the list is filled so that DisplayForm
    ''' can select the matching ID_TT.
    ''' </summary>
    Private Sub frmTGTT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        fdtTT = m_clsLoaiTien.LoadTable
        Me.cmbTEN_TT.DisplayMember = "MA_TT"
        Me.cmbTEN_TT.ValueMember = "ID_TT"
        Me.cmbTEN_TT.DataSource = Me.fdtTT
        Me.cmbTEN_TT.SetupDataSource(Me.fdtTT, "MA_TT", "ID_TT")

        Me.txtTG.FormatType = C1.Win.C1Input.FormatTypeEnum.StandardNumber
        ' Rates are shown with four decimal places.
        Me.txtTG.CultureInfo.NumberFormat.NumberDecimalDigits = 4

        ' Each entry has three semicolon-separated parts; the fourth entry, NGAY_AD, is the column
        ' whose text btnSave_Click rewrites through SubItems(3).
        Me.ListTGTT.DataColumns = New String() {"MA_TT;Mã Loại tiền;76",
                                                "TEN_TT;Tên Loại tiền;186",
                                                "TY_GIA;Tỷ giá;99",
                                                "NGAY_AD;Ngày tỷ giá;104"}
        fdtTG = m_clsTyGia.LoadTableRelation
        Me.ListTGTT.Items.Clear()
        ' With no rows, the inputs keep their defaults and m_clsTyGia stays as newly created.
        If fdtTG.Rows.Count > 0 Then
            Me.ListTGTT.Fill(fdtTG)
            Me.ListTGTT.Select()
            Me.ListTGTT.Items(0).Selected = True
            m_clsTyGia.GETfromDR(CType(Me.ListTGTT.Items(0), ListViewItemEx).RowInfo)
            DisplayForm(m_clsTyGia)
        End If
        ' Set only after the first row has been loaded explicitly, which enables
        ' ListTGTT_SelectedIndexChanged from here on.
        fLoad = True
        FORM_VIEW(Me.ActionState)
    End Sub

    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Vertical gradient (90 degrees) from App.BackColorForm to App.BackColorAlternate,
        ' covering the whole form.
        Using objBrush As New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), App.BackColorForm, App.BackColorAlternate, 90.0F)
            e.Graphics.FillRectangle(objBrush, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub

#End Region

    ''' <summary>
    ''' Returns activation to the owner form when this one closes.
    ''' </summary>
    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' A visible Save button means an edit is open, so the user is asked first. No closes
        ' without saving. Yes saves and closes only if the save got back to Normal, which a failed
        ' validation prevents. Cancel keeps the form open.
        If Me.btnSave.Visible = True Then
            Dim r As DialogResult
            r = Fx.ThongBao("Quý vị có muốn lưu không?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            If r = System.Windows.Forms.DialogResult.No Then
                Me.Close()
            ElseIf r = System.Windows.Forms.DialogResult.Yes Then
                btnSave_Click(btnSave, e)
                If Me.ActionState = eActionState.Normal Then
                    Me.Close()
                End If
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ActionState = eActionState.Insert
        ' Called while m_clsTyGia still holds the selected row, so Index points at that row for a
        ' later Cancel.
        RememberIndex()
        FORM_VIEW(eActionState.Insert)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If ListTGTT.Items.Count > 0 Then
            ActionState = eActionState.Update
            RememberIndex()
            FORM_VIEW(ActionState)
            ' Redisplays the stored record so the inputs match it before editing begins.
            DisplayForm(m_clsTyGia)
        End If
    End Sub

    ''' <summary>
    ''' Scans every list item for a row whose ID_TG equals m_clsTyGia.ID_TG. If several match, the
    ''' last one wins; if none match, Index keeps its old value.
    ''' </summary>
    Private Sub RememberIndex()
        For i As Integer = 0 To Me.ListTGTT.Items.Count - 1
            If CInt(CType(Me.ListTGTT.Items(i), ListViewItemEx).RowInfo("ID_TG")) = m_clsTyGia.ID_TG Then
                Index = i
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Restores the inputs from m_clsTyGia and reselects the remembered row. m_clsTyGia holds the
    ''' row chosen before editing, unless a save attempt already copied the inputs into it and then
    ''' stopped on a duplicate date.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ActionState = eActionState.Normal
        DisplayForm(m_clsTyGia)
        FORM_VIEW(ActionState)
        If Me.ListTGTT.Items.Count > 0 Then

        Me.ListTGTT.Select()
        Me.ListTGTT.Items(Index).Selected = True
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Validation order: an ID_TT must be chosen, then a rate entered, and only then are the
        ' inputs copied into m_clsTyGia.
        If Me.cmbTEN_TT.SelectedIndex < 0 Then
            Fx.ThongBao("Chọn Loại tiền", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        If Not Me.txtTG.ValueIsDbNull Then
            Call TrasformtoObj(m_clsTyGia)
        Else
            Fx.ThongBao("Nhập tỷ giá tiền tệ!", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            Exit Sub
        End If
        ' Neu la SUA hay them moi
        If ActionState = eActionState.Insert Then
            ' An insert is refused when a record for the same ID_TT and day already exists.
            If m_clsTyGia.ExistDate(m_clsTyGia.NGAY_AD, m_clsTyGia.ID_TT) = True Then
                Fx.ThongBao("Ngày tỷ giá đã tồn tại", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            Else
                m_clsTyGia.Insert()
            End If
        ElseIf ActionState = eActionState.Update Then
            ' The update check also passes the record's own ID_TG along with the date and ID_TT.
            If m_clsTyGia.ExistDate(m_clsTyGia.ID_TG, m_clsTyGia.NGAY_AD, m_clsTyGia.ID_TT) = True Then
                Fx.ThongBao("Ngày tỷ giá đã tồn tại", MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
                Exit Sub
            Else
                m_clsTyGia.Update()
            End If
        End If
        ' Saved here because FORM_VIEW overwrites ActionState, and the reselection below still
        ' needs to know whether this was an insert or an update.
        Dim savedState As Integer = Me.ActionState
        FORM_VIEW(eActionState.Normal)
        fdtTG = m_clsTyGia.LoadTableRelation
        Me.ListTGTT.Items.Clear()
        Me.ListTGTT.Fill(fdtTG)

        Dim i, j, k, l As Integer
        Dim NGAY_CTU As Date

        ' Rewrites the fourth column as day/month/year with day and month padded to two digits.
        ' For example, day 5 and month 11 give 05/11/ followed by the year, and day 12 and month 3
        ' give 12/03/. Item i is taken to come from row i of fdtTG.
        For i = 0 To fdtTG.Rows.Count - 1
            NGAY_CTU = CDate(fdtTG.Rows(i)("NGAY_AD"))
            j = NGAY_CTU.Day
            k = NGAY_CTU.Month
            l = NGAY_CTU.Year
            If k >= 10 And j >= 10 Then
                Me.ListTGTT.Items(i).SubItems(3).Text = j & "/" & k & "/" & l
            ElseIf k >= 10 And j < 10 Then
                Me.ListTGTT.Items(i).SubItems(3).Text = "0" & j & "/" & k & "/" & l
            ElseIf k < 10 And j >= 10 Then
                Me.ListTGTT.Items(i).SubItems(3).Text = j & "/0" & k & "/" & l
            Else
                Me.ListTGTT.Items(i).SubItems(3).Text = "0" & j & "/0" & k & "/" & l
            End If
        Next

        Dim s, n As Integer
        ' After an update, the row is reselected by the Index remembered when the edit began,
        ' which depends on the reloaded list keeping the same order.
        If savedState = eActionState.Update Then
            Me.ListTGTT.Select()
            Me.ListTGTT.Items(Index).Focused = True
            Me.ListTGTT.Items(Index).Selected = True
            Me.ListTGTT.EnsureVisible(Index)
        ElseIf savedState = eActionState.Insert Then
            ' After an insert, the new row is found by ID_TG and its data reloaded into
            ' m_clsTyGia; n stays 0 when no item matches.
            For s = 0 To Me.ListTGTT.Items.Count - 1
                If CType(Me.ListTGTT.Items(s), ListViewItemEx).RowInfo("ID_TG") = m_clsTyGia.ID_TG Then
                    n = s
                    Exit For
                End If
            Next
            Me.ListTGTT.Select()
            Me.ListTGTT.Items(n).Focused = True
            Me.ListTGTT.Items(n).Selected = True
            Me.ListTGTT.EnsureVisible(n)
            m_clsTyGia.GETfromDR(CType(Me.ListTGTT.Items(n), ListViewItemEx).RowInfo)
        End If
        Me.ActionState = eActionState.Normal
        ' Tells the owner through Fx.SetReloadState that the records changed.
        If Me.Owner IsNot Nothing Then
            Fx.SetReloadState(Me.Owner, True)
        End If
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts: F1 help, F3 edit, F4 add, Ctrl+F8 delete, F11 toggles maximized, F12
    ''' save, and Escape cancels an edit or otherwise closes. Each action fires only when its button
    ''' is visible and enabled, so shortcuts follow the current mode. F2, F5-F7, F9 and F10 match
    ''' empty branches and do nothing; plain F8 and all unlisted keys go to Fx.HandleNextTAB.
    ''' </summary>
    Private Sub frmTGTT_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Me.ActionHelp()
            Exit Sub
        ElseIf e.KeyCode = Keys.F2 Then
        ElseIf e.KeyCode = Keys.F3 Then
            If Me.btnEdit.Visible = True And Me.btnEdit.Enabled = True Then
                btnEdit_Click(btnEdit, e)
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If Me.btnAdd.Visible = True And Me.btnAdd.Enabled = True Then
                btnAdd_Click(btnAdd, e)
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F5 Then
        ElseIf e.KeyCode = Keys.F6 Then
        ElseIf e.KeyCode = Keys.F7 Then
        ElseIf e.Control = True And e.KeyCode = Keys.F8 Then
            If Me.btnDelete.Visible = True And Me.btnDelete.Enabled = True Then
                btnDelete_Click(btnDelete, e)
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F9 Then
        ElseIf e.KeyCode = Keys.F10 Then
        ElseIf e.KeyCode = Keys.F11 Then
            If Me.WindowState = FormWindowState.Normal Then
                Me.WindowState = FormWindowState.Maximized
                Exit Sub
            Else
                Me.WindowState = FormWindowState.Normal
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F12 Then
            If Me.btnSave.Visible = True And Me.btnSave.Enabled = True Then
                btnSave_Click(btnSave, e)
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.Escape Then

            ' While editing, Escape acts as Cancel and discards the inputs; while browsing, it
            ' acts as Close.
            If Me.ActionState = eActionState.Insert Or Me.ActionState = eActionState.Update Then
                If Me.btnCancel.Visible = True And Me.btnCancel.Enabled = True Then
                    btnCancel_Click(btnCancel, e)
                    Exit Sub
                End If
            Else
                If Me.btnClose.Visible = True And Me.btnClose.Enabled = True Then
                    btnClose_Click(btnClose, e)
                    Exit Sub
                End If
            End If

        Else
            Fx.HandleNextTAB(CType(sender, System.Windows.Forms.Form), e)
        End If
    End Sub

    ''' <summary>
    ''' Finds the list position of m_clsTyGia, asks for confirmation, deletes, then selects a
    ''' neighbouring row and loads it into m_clsTyGia.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.ListTGTT.Items.Count > 0 Then
            Dim i As Integer
            ' After Exit For, i holds the matching position, which is used for removal and
            ' reselection below.
            For i = 0 To Me.ListTGTT.Items.Count - 1
                If CInt(CType(Me.ListTGTT.Items(i), ListViewItemEx).RowInfo("ID_TG")) = m_clsTyGia.ID_TG Then
                    Index = i
                    Me.ListTGTT.EnsureVisible(Index)
                    Exit For
                End If
            Next
            If Fx.ThongBao("Quý vị có muốn xoá tỷ giá không?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                m_clsTyGia.Delete()
                If Me.Owner IsNot Nothing Then
                    Fx.SetReloadState(Me.Owner, True)
                End If

                Me.ListTGTT.REMOVE_ITEM(i)
                If Me.ListTGTT.Items.Count > 0 Then

                    ' The item after the removed one moves into position i and is selected;
                    ' removing the last item wraps to the first. With three items, deleting
                    ' position 1 selects the former third item, now at 1. Deleting position 2
                    ' leaves two items, so i equals the count and item 0 is selected.
                    If i < Me.ListTGTT.Items.Count Then
                        Me.ListTGTT.Select()
                        Me.ListTGTT.Items(i).Focused = True
                        Me.ListTGTT.Items(i).Selected = True
                        Index = i
                    ElseIf i = Me.ListTGTT.Items.Count Then
                        Me.ListTGTT.Select()
                        Me.ListTGTT.Items(0).Focused = True
                        Me.ListTGTT.Items(0).Selected = True
                        Index = 0
                    End If
                    Me.ListTGTT.EnsureVisible(Index)
                    m_clsTyGia.GETfromDR(CType(Me.ListTGTT.Items(Index), ListViewItemEx).RowInfo)
                Else
                    ' With the list now empty, the inputs are reset.
                    Me.txtTG.Value = 0
                    Me.cmbTEN_TT.SelectedValue = -1
                    Me.cmbTEN_TT.SelectedValue = -1
                End If
            Else
                ' When the user declines, the located row is reselected.
                Me.ListTGTT.Select()
                Me.ListTGTT.Items(i).Focused = True
                Me.ListTGTT.Items(i).Selected = True
            End If
        ElseIf Me.ListTGTT.Items.Count = 0 Then
            ' An empty list gets a fresh record so the inputs show its defaults.
            m_clsTyGia = New TyGiaClass
            DisplayForm(m_clsTyGia)
        End If
    End Sub
    ''' <summary>
    ''' Loads the selected row into m_clsTyGia and the inputs, but only once fLoad is set and the
    ''' list has items.
    ''' </summary>
    Private Sub ListTGTT_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListTGTT.SelectedIndexChanged
        If Me.ListTGTT.Items.Count > 0 And fLoad = True Then
            m_clsTyGia.GETfromDR(ListTGTT.SelectedRow)
            DisplayForm(m_clsTyGia)

        End If
    End Sub
End Class
