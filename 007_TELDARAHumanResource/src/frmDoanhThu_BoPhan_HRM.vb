' A form for viewing and editing which revenue items (ID_DTHU) are assigned to each unit (ID_BP)
' in a grid, filtered by the unit picked in cmbID_DV. On Shown it loads the table once into DTB,
' adds a "pic" marker column, filters the default view by unit and binds the grid, then attaches a
' lookup map to the ID_DTHU column. The integer flag holds the screen mode: it is passed to
' RedefsF to switch between read-only and editing layouts, and Save, Cancel, F8 and cell
' validation act only when it is 31. While editing, validation and F8 mark rows through "pic", and
' Save walks every row of DTB inside one database transaction, acting on each row by its mark.
Imports TELDARA.Dictionary
Imports TELDARA.CoreLib
Imports TELDARA.Extensions
Imports C1.Win.C1FlexGrid

Public Class frmDoanhThu_BoPhan_HRM

    ''' <summary>
    ''' Mode value: 31 is the editing mode every edit handler checks, Escape also treats 21 as
    ''' editing, 12 is set after a committed save, and 0 is the read-only state that makes
    ''' FormClosed ask the owner to reload.
    ''' </summary>
    Dim flag As Integer
    ''' <summary>
    ''' Keeps cmbID_DV_SelectedIndexChanged from refiltering while DTB is being loaded or replaced;
    ''' setting the combo's data source or index can raise that event before DTB is bound.
    ''' </summary>
    Dim Dirty As Boolean = False
    ''' <summary>
    ''' The grid shows only the filtered DefaultView, but Save iterates DTB.Rows, so marked rows of
    ''' units not currently shown are saved as well.
    ''' </summary>
    Dim DTB As DataTable
    ''' <summary>
    ''' One instance is reused for every row in Save; ImportFromDR reloads its fields from each row
    ''' before the call.
    ''' </summary>
    Dim CT As clsHRM_Doanhthu_Bophan = New clsHRM_Doanhthu_Bophan()


    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Called after every rebinding of the grid so the ID_DTHU column gets the lookup style again;
    ''' each call reloads the revenue list and adds another style named DataMap_ID_DTHU.
    ''' </summary>
    Public Sub SetDataMapDefault()
        Dim dtDoanhThu As DataTable = New clsHRM_DOANHTHU_THANG().LoadTable()
        Dim dic As [String]() = New [String]() {"pic", "name", "ID_DVT", "Result"}
        Dim cs As C1.Win.C1FlexGrid.CellStyle = c1gCongThuc_CT.Styles.Add("DataMap_ID_DTHU")
        cs.DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(dtDoanhThu, "ID_DTHU", dic, 0)
        c1gCongThuc_CT.Cols("ID_DTHU").Style = cs
    End Sub

    Private Sub frmCongThuc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dirty = False
        c1gCongThuc_CT.BackupCaption()
        cmbID_DV.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        cmbID_DV.DataColumns = New String() {"MA_DV", "TEN_DV"}
        cmbID_DV.DisplayMember = "TEN_DV"
        cmbID_DV.ValueMember = "ID_DV"
        cmbID_DV.Datasource = New DonViClass().LoadTable()

        ' Selecting the first unit when nothing is selected gives the row filter below a value to
        ' use.
        If Me.cmbID_DV.Items.Count > 0 Then
            If cmbID_DV.SelectedIndex = -1 Then
                cmbID_DV.SelectedIndex = 0
            End If
        End If

        Dim ID_DV As Integer
        If cmbID_DV.SelectedIndex <> -1 Then
            ID_DV = CInt(cmbID_DV.SelectedValue)
        End If
        ' The grid is narrowed to one unit only by the RowFilter, so DTB keeps every row the load
        ' returned.
        DTB = CT.LoadTable_DT_BP(0)

        ' "pic" marks rows for Save: 0 untouched, 1 assigned through cell editing, -1 marked
        ' removed by F8; the default of 0 leaves loaded rows unmarked.
        If Not DTB.Columns.Contains("pic") Then
            Dim tmpColumn As DataColumn = New DataColumn("pic", GetType(Integer))
            tmpColumn.DefaultValue = 0
            DTB.Columns.Add(tmpColumn)
        End If

        ' The filter is built from the selected value, e.g. a value of 5 gives "ID_BP = 5".
        DTB.DefaultView.RowFilter = "ID_BP = " & cmbID_DV.SelectedValue
        c1gCongThuc_CT.DataSource = DTB
        ' Only from here on does a unit change refilter the grid.
        Dirty = True

        Me.c1gCongThuc_CT.RestoreCaption(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)

        Me.SetDataMapDefault()

        flag = 0
        Me.RedefsF(flag)

    End Sub


    ''' <summary>
    ''' Handles F12 (save), F1 (help alert), F10 (not supported) and Escape; each button is invoked
    ''' only when it is visible and enabled, so in read-only mode F12 does nothing, and any other
    ''' key goes to Fx.HandleNextTAB.
    ''' </summary>
    Private Sub Key_pess(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' bat su kien phim
        If Me.ErrorProvider1 IsNot Nothing Then
            Me.ErrorProvider1.Clear()
        End If

        If e.KeyCode = Keys.F12 Then
            If Not Me.btnSave.Visible Then Exit Sub
            If Not Me.btnSave.Enabled Then Exit Sub
            Me.btnSave_Click(Me.btnSave, e)
            Exit Sub
        End If

        If e.KeyCode = Keys.F10 Then
            Fx.Alert("Chức năng F10 không được hỗ trợ trên màn hình này.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End If

        If e.KeyCode = Keys.F1 Then
            Fx.Alert("F12: Lưu; Esc: Hủy bỏ hoặc đóng màn hình.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
            Exit Sub
        End If

        If e.KeyCode = Keys.Escape Then
            ' While editing, Escape runs Cancel instead of closing the form.
            If Me.flag = 21 Or Me.flag = 31 Then
                If Not Me.btnCancel.Visible Then Exit Sub
                If Not Me.btnCancel.Enabled Then Exit Sub
                Me.btnCancel_Click(Me.btnCancel, e)
                Exit Sub
            End If
            If Not Me.btnClose.Visible Then Exit Sub
            If Not Me.btnClose.Enabled Then Exit Sub
            Me.BtnClose_Click(Me.btnClose, e)
            Exit Sub
        End If

        Fx.HandleNextTAB(CType(sender, Form), e)
    End Sub

    ''' <summary>
    ''' Only in mode 0 is the owner told to reload; a successful save has already done that and
    ''' leaves the mode at 12.
    ''' </summary>
    Private Sub frmCongThuc_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.Owner IsNot Nothing Then
            If flag = 0 AndAlso Me.Owner IsNot Nothing Then
                Fx.SetReloadState(Me.Owner, True)
            End If
            Me.Owner.Activate()
        End If
    End Sub

    ''' <summary>
    ''' Closing during edit mode asks for confirmation, and answering No keeps the form open.
    ''' </summary>
    Private Sub frmCongThuc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.flag = 31 Then
            If Fx.ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", eDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' thuc hien cap nhat
        Dim dt As DataTable
        Dim i, iCount, iFail As Integer

        If Me.flag <> 31 Then Exit Sub

        iCount = 0
        iFail = 0
        ' Pushes the value still in the cell editor, and the pending edit of the current row, into
        ' DTB so the loop below sees them.
        c1gCongThuc_CT.FinishEditing()
        Me.BindingContext(DTB).EndCurrentEdit()
        dt = DTB
        Try
            Db.BeginTransaction()
            If dt Is Nothing Then
                Db.RollBack(False)
                flag = 0
                Me.RedefsF(flag)
            Else
                ' iCount holds only the last call's result; if no row is marked, it stays 0 and
                ' the transaction is rolled back with no message while the mode stays 31.
                For i = 0 To dt.Rows.Count - 1
                    ' Rows marked -1 go through Update with the row's values after the ID is
                    ' cleared.
                    If dt.Rows(i)("pic") = -1 Then
                        CT.ID_DTHU = 0
                        CT.ImportFromDR(dt.Rows(i))
                        iCount = CT.Update()
                        If iCount <= 0 Then iFail += 1
                    ElseIf dt.Rows(i)("pic") = 1 Then
                        ' Rows marked 1 that have an ID_DTHU call Delete with the row's ID_BP and
                        ' 0, then Insert.
                        If Not IsDBNull(dt.Rows(i)("ID_DTHU")) Then
                            CT.ImportFromDR(dt.Rows(i))
                            CT.Delete(CT.ID_BP, 0)
                            iCount = CT.Insert()
                            If iCount <= 0 Then iFail += 1
                        End If
                    End If
                Next

                ' iFail counts rows whose save returned zero; commit, the success alert and
                ' flag 12 happen only when none failed and a row was saved, else the transaction
                ' is rolled back.
                If iCount > 0 AndAlso iFail = 0 Then
                    Fx.Alert("Cập nhật dữ liệu thành công.", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    Db.Commit(False)
                    flag = 12
                    Me.RedefsF(flag)
                Else
                    Db.RollBack(False)
                End If
            End If

            If Me.Owner IsNot Nothing Then
                Fx.SetReloadState(Me.Owner, True)
            End If
        Catch ex As Exception
            LogHelper.SaveToFile(App.Message_Error & ex.Message, "", "")
            Db.RollBack(False)
            Fx.Alert(App.Message_Error & ex.Message, 5, MessageBoxIcon.Error, ContentAlignment.MiddleLeft)
        End Try

        ' Runs after commit, rollback or exception alike; it clears row states but leaves the
        ' "pic" values as they are.
        DTB.AcceptChanges()
        c1gCongThuc_CT.DataSource = DTB

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Exits when the grid has no data rows, e.g. with one fixed row and a Count of 1, 0 < 1.
        If c1gCongThuc_CT.Rows.Count - 1 < c1gCongThuc_CT.Rows.Fixed Then
            Exit Sub
        End If
        flag = 31
        Me.RedefsF(flag)

    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' After confirmation, discards edits by reloading DTB with the same steps as the Shown handler
    ''' and returns to mode 0.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Thuc hien huy bo
        If flag <> 31 Then Exit Sub

        If Fx.ThongBao("Bạn có muốn hủy bỏ các thay đổi không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Thông báo", eDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        ' Blocks refiltering while DTB is replaced.
        Dirty = False
        DTB = CT.LoadTable_DT_BP(0)

        If Not DTB.Columns.Contains("pic") Then
            Dim tmpColumn As DataColumn = New DataColumn("pic", GetType(Integer))
            tmpColumn.DefaultValue = 0
            DTB.Columns.Add(tmpColumn)
        End If

        DTB.DefaultView.RowFilter = "ID_BP = " & cmbID_DV.SelectedValue
        c1gCongThuc_CT.DataSource = DTB
        Dirty = True
        c1gCongThuc_CT.RestoreCaption(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
        Me.SetDataMapDefault()
        flag = 0
        Me.RedefsF(flag)
    End Sub

    ''' <summary>
    ''' F8 in edit mode removes the current row's assignment, after a confirmation naming its ID and
    ''' name.
    ''' </summary>
    Private Sub c1gCongThuc_CT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles c1gCongThuc_CT.KeyDown
        If flag <> 31 Then Exit Sub
        If e.KeyCode <> Keys.F8 Then Exit Sub

        If IsDBNull(c1gCongThuc_CT(c1gCongThuc_CT.Row, c1gCongThuc_CT.Cols("ID_DTHU").Index)) Then Exit Sub

        If Fx.ThongBao("Bạn có muốn xóa """ & c1gCongThuc_CT(c1gCongThuc_CT.Row, c1gCongThuc_CT.Cols("ID_DTHU").Index) & " - " & c1gCongThuc_CT(c1gCongThuc_CT.Row, c1gCongThuc_CT.Cols("TEN_DTHU").Index) & """ không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Thông báo", eDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            ' A row with a stored ID is marked -1 and its ID set to 0, which Save then passes to
            ' Update; a row without one is simply cleared and left unmarked.
            If DataHelper.GetValue(c1gCongThuc_CT(c1gCongThuc_CT.Row, "ID_DTHU"), 0) <> 0 Then
                c1gCongThuc_CT(c1gCongThuc_CT.Row, "pic") = -1
                c1gCongThuc_CT(c1gCongThuc_CT.Row, "ID_DTHU") = 0
            Else
                c1gCongThuc_CT.Rows(c1gCongThuc_CT.Row).Clear(ClearFlags.All)
                c1gCongThuc_CT(c1gCongThuc_CT.Row, "pic") = 0
                c1gCongThuc_CT.Select(c1gCongThuc_CT.Row, c1gCongThuc_CT.Cols("ID_DTHU").Index)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks a row 1 when an ID_DTHU is entered and 0 when the cell is emptied; the editor's text
    ''' is read because the new value is not yet in the cell.
    ''' </summary>
    Private Sub c1gCongThuc_CT_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles c1gCongThuc_CT.ValidateEdit
        If flag <> 31 Then Exit Sub

        Dim cl As String = CType(c1gCongThuc_CT.Cols(e.Col).Name, String)

        If c1gCongThuc_CT.Editor Is Nothing Then Exit Sub

        If cl = "ID_DTHU" Then
            If c1gCongThuc_CT.Editor.Text = "" Then
                c1gCongThuc_CT(e.Row, "pic") = 0
            Else
                c1gCongThuc_CT(e.Row, "pic") = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refilters and rebinds for the new unit, then restores captions and the lookup map that
    ''' rebinding replaces.
    ''' </summary>
    Private Sub cmbID_DV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbID_DV.SelectedIndexChanged
        If Not Dirty Then Exit Sub

        DTB.DefaultView.RowFilter = "ID_BP = " & cmbID_DV.SelectedValue
        c1gCongThuc_CT.DataSource = DTB
        c1gCongThuc_CT.RestoreCaption(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.AllCells)
        Me.SetDataMapDefault()
    End Sub

    ''' <summary>
    ''' Sets ActionState from the mode; the new and update states show Save and Cancel and allow
    ''' grid editing, any other value shows Edit and makes the grid read-only.
    ''' </summary>
    Private Sub RedefsF(ByVal tmp As Integer)
        Me.ActionState = tmp
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            Me.SetControlsVisible(False, Me.btnEdit, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(True, Me.btnSave, Me.btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.c1gCongThuc_CT.AllowEditing = True
        Else
            Me.ErrorProvider1.Clear()
            Me.SetControlsVisible(True, Me.btnEdit, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.SetControlsVisible(False, Me.btnSave, Me.btnCancel, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Me.c1gCongThuc_CT.AllowEditing = False
        End If

    End Sub

End Class
