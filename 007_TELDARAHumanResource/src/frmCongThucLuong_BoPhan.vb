''' <summary>
''' Lets the user view and edit the salary formulas assigned to each unit, shown in a C1FlexGrid.
''' One table is loaded for all units, and the unit combo only changes the view's ID_BP row filter.
''' The grid's ValidateEdit and F8 handlers mark rows in the added bThem column. btnSave_Click then
''' turns the marked rows into Update or Delete-plus-Insert calls inside one database transaction.
''' An integer action state gates these actions: editing works only at 31, reached through btnEdit,
''' and a successful save or a cancel leaves that state.
''' </summary>
Public Class frmCongThucLuong_BoPhan


#Region " Private member variables "

    ''' <summary>
    ''' Values set here are 0 after loading or cancelling, 31 while editing and 12 after a
    ''' successful save. Escape also treats 21 as editing. Save, cancel, F8 delete, cell validation
    ''' and the close prompt act only at 31.
    ''' </summary>
    Private mintFormActionState As Integer
    ''' <summary>
    ''' Kept False while the grid table is being (re)built, so cmbID_DV_SelectedIndexChanged does
    ''' not filter mtblCongThucLuong_CT before it is loaded.
    ''' </summary>
    Private mblnSelectCombo As Boolean = False
    ''' <summary>
    ''' Holds the formula rows of every unit. The added bThem column records pending work per row: 0
    ''' means nothing to save, 1 means a formula was entered, and -1 means a saved row was marked
    ''' for removal.
    ''' </summary>
    Private mtblCongThucLuong_CT As DataTable
    Private mclsLST_CongThucLuong_BoPhan As New clsLST_CongThucLuong_BoPhan

#End Region

#Region " Private methods "
    ''' <summary>
    ''' Stores the state on the form, then switches between edit controls (Save/Cancel, editable
    ''' grid) and view controls (Edit, read-only grid, errors cleared). Only states equal to the
    ''' EActionState new or update values count as editing.
    ''' </summary>
    Private Sub SetFormState(ByVal intActionState As Integer)
        Me.ActionState = intActionState
        ' Set control state on form
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            ' Set common control state for Add/Edit state.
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

    Public Sub SetDataMapDefault()
        Dim mdsTon As DataTable = New clsHRM_CongThuc_TinhLuong_Main().LoadTable
        Dim arrCol() As String
        Dim cel As C1.Win.C1FlexGrid.CellStyle

        arrCol = New String() {"sTenCT", "sICode"}
        cel = c1gCongThuc_CT.Styles.Add("CongThucStyle")
        ' Builds a lookup keyed by sTenCT over the sTenCT and sICode columns of the formula master
        ' table, showing column 0, so the sTenCT cells edit through a drop-down of existing
        ' formulas.
        cel.DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(mdsTon, _
                                                                  "sTenCT", _
                                                                  arrCol, 0)
        ' Must run after every rebind, because assigning DataSource rebuilds the grid columns and
        ' drops the style.
        c1gCongThuc_CT.Cols("sTenCT").Style = cel

    End Sub

#End Region
#Region " Control Event handlers "
    ''' <summary>
    ''' Runs on Shown, not Load. The steps load the units, load the formulas, filter them by the
    ''' selected unit, bind the grid and enter view state.
    ''' </summary>
    Private Sub frmQuanLyLuong_Chi_ChiTiet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim column As DataColumn

        Me.SetPermission(Me, Me.btnSave, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        mblnSelectCombo = False
        c1gCongThuc_CT.BackupCaption()

        cmbID_DV.LoadingType = TELDARA.Controls.BitsComboBox.enmDataSourceType.DataTable
        cmbID_DV.DataColumns = New String() {"Công thức của bộ phận", "Công thức của nhân viên"}
        cmbID_DV.DisplayMember = "TEN_DV"
        cmbID_DV.ValueMember = "ID_DV"
        cmbID_DV.Datasource = New TELDARA.Dictionary.DonViClass().LoadTable()

        ' Picks the first unit when none is selected, so the row filter below has a value to use.
        If (cmbID_DV.Items.Count > 0) Then
            If cmbID_DV.SelectedIndex = -1 Then
                cmbID_DV.SelectedIndex = 0
            End If
        End If
        If cmbID_DV.SelectedIndex <> -1 Then
            Dim intID_DV As Integer = CInt(cmbID_DV.SelectedValue)
        End If

        ' Loads with argument 0, and the unit filtering is then done client-side through
        ' RowFilter.
        mtblCongThucLuong_CT = mclsLST_CongThucLuong_BoPhan.LoadTable_CT_BP(0)
        ' The column is added only if the loaded table lacks it. Its default of 0 means every
        ' loaded row starts as unchanged.
        If Not mtblCongThucLuong_CT.Columns.Contains("bThem") Then
            column = New System.Data.DataColumn("bThem", GetType(System.Int32))
            column.DefaultValue = 0
            mtblCongThucLuong_CT.Columns.Add(column)
        End If
        ' With unit ID 5 selected the filter reads "ID_BP = 5". Other units' rows stay in the
        ' table and are still visited by btnSave_Click.
        mtblCongThucLuong_CT.DefaultView.RowFilter = "ID_BP = " & cmbID_DV.SelectedValue

        c1gCongThuc_CT.DataSource = mtblCongThucLuong_CT
        ' Enabled only now that the table exists, so later combo changes can refilter it.
        mblnSelectCombo = True
        c1gCongThuc_CT.RestoreCaption(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.Auto)
        SetDataMapDefault()

        mintFormActionState = 0
        SetFormState(mintFormActionState)
    End Sub

    Private Sub frmCongThucLuong_BoPhan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Me.ErrorProvider1 IsNot Nothing Then
            Me.ErrorProvider1.Clear()
        End If
        If e.KeyCode = Keys.F12 Then
            If btnSave.Visible AndAlso btnSave.Enabled Then
                btnSave_Click(btnSave, e)
            End If
        ElseIf e.KeyCode = Keys.F10 Then
            TELDARA.CoreLib.Fx.Alert("Không thực hiện được thao tác này!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F1 Then
            TELDARA.CoreLib.Fx.Alert("Chưa có hướng dẫn cho chức năng này!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.Escape Then
            ' In edit state Escape goes through btnCancel_Click and its confirmation; otherwise it
            ' closes the form.
            If mintFormActionState = 21 Or mintFormActionState = 31 Then
                'Khi đang ở chế độ edit
                If btnCancel.Visible AndAlso btnCancel.Enabled Then
                    btnCancel_Click(btnCancel, e)
                End If
            Else
                'Khi ko ở chế độ edit
                If btnClose.Visible AndAlso btnClose.Enabled Then
                    btnClose_Click(btnClose, e)
                End If
            End If
        Else
            TELDARA.CoreLib.Fx.HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

    Private Sub frmCongThucLuong_BoPhan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If Me.Owner IsNot Nothing Then
            ' The owner is flagged to reload only when the form closes in view state 0.
            If mintFormActionState = 0 Then
                If Me.Owner IsNot Nothing Then TELDARA.CoreLib.Fx.SetReloadState(Me.Owner, True)
            End If
            Me.Owner.Activate()
        End If
    End Sub

    Private Sub frmCongThucLuong_BoPhan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing while editing asks for confirmation; answering No keeps the form open.
        If mintFormActionState = 31 Then
            If TELDARA.CoreLib.Fx.ThongBao(TELDARA.CoreLib.App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "", TELDARA.CoreLib.eDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim intResult As Integer
        Dim tblData As DataTable

        ' FinishEditing commits the grid's pending cell edit, which raises ValidateEdit and sets
        ' bThem. EndCurrentEdit then pushes the value into the DataTable before the rows are read.
        If mintFormActionState <> 31 Then Exit Sub
        intResult = 0
        c1gCongThuc_CT.FinishEditing()
        Me.BindingContext(mtblCongThucLuong_CT).EndCurrentEdit()
        tblData = mtblCongThucLuong_CT
        Try
            TELDARA.CoreLib.Db.BeginTransaction()
            If tblData IsNot Nothing Then
                For i As Integer = 0 To tblData.Rows.Count - 1
                    ' Rows marked -1 are sent through Update with ID_CT reset to 0, and the row
                    ' itself stays in the table.
                    If tblData.Rows(i)("bThem") = -1 Then
                        mclsLST_CongThucLuong_BoPhan.ID_CT = 0
                        mclsLST_CongThucLuong_BoPhan.ImportFromDR(tblData.Rows(i))
                        intResult = mclsLST_CongThucLuong_BoPhan.Update()
                    ElseIf tblData.Rows(i)("bThem") = 1 Then
                        ' Rows marked 1 are saved only when sTenCT has a value. Delete is called
                        ' with the row's ID_BP before Insert writes the row.
                        If Not IsDBNull(tblData.Rows(i)("sTenCT")) Then
                            mclsLST_CongThucLuong_BoPhan.ImportFromDR(tblData.Rows(i))
                            ' Xóa dữ liệu cũ để thay đổi lại cho phù hợp
                            mclsLST_CongThucLuong_BoPhan.Delete(mclsLST_CongThucLuong_BoPhan.ID_BP)
                            ' Lưu dữ liệu mới vào cơ sở dữ liệu
                            intResult = mclsLST_CongThucLuong_BoPhan.Insert()
                        End If
                    End If
                Next
                ' intResult holds only the result of the last Update or Insert in the loop. Commit
                ' runs only when it is above 0; otherwise the transaction is rolled back.
                If intResult > 0 Then
                    TELDARA.CoreLib.Fx.Alert("Cập nhật dữ liệu thành công!", 5, MessageBoxIcon.Information, ContentAlignment.MiddleLeft)
                    TELDARA.CoreLib.Db.Commit(False)
                    mintFormActionState = 12
                    SetFormState(mintFormActionState)
                Else
                    TELDARA.CoreLib.Db.RollBack(False)
                End If
            Else
                mintFormActionState = 0
                SetFormState(mintFormActionState)
            End If
            ' The owner is flagged to reload after any save attempt, whether it committed or
            ' rolled back.
            If Me.Owner IsNot Nothing Then
                TELDARA.CoreLib.Fx.SetReloadState(Me.Owner, True)
            End If
        Catch ex As Exception
            TELDARA.CoreLib.LogHelper.SaveToFile(TELDARA.CoreLib.App.Message_Error & ex.Message, "", "")
            TELDARA.CoreLib.Db.RollBack(False)
        End Try
        ' Runs after commit, rollback or failure alike, clearing the DataRow change state and
        ' rebinding the grid; bThem values are left as they were.
        mtblCongThucLuong_CT.AcceptChanges()
        c1gCongThuc_CT.DataSource = mtblCongThucLuong_CT
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim column As DataColumn

        If mintFormActionState <> 31 Then Exit Sub
        If TELDARA.CoreLib.Fx.ThongBao("Bạn có muốn hủy bỏ các thay đổi không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Thông báo", TELDARA.CoreLib.eDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub

        ' Discards unsaved edits by reloading the whole table from the database and rebuilding the
        ' grid exactly as the Shown handler does.
        mblnSelectCombo = False
        mtblCongThucLuong_CT = mclsLST_CongThucLuong_BoPhan.LoadTable_CT_BP(0)
        If Not mtblCongThucLuong_CT.Columns.Contains("bThem") Then
            column = New System.Data.DataColumn("bThem", GetType(System.Int32))
            column.DefaultValue = 0
            mtblCongThucLuong_CT.Columns.Add(column)
        End If
        mtblCongThucLuong_CT.DefaultView.RowFilter = "ID_BP = " & cmbID_DV.SelectedValue
        c1gCongThuc_CT.DataSource = mtblCongThucLuong_CT
        mblnSelectCombo = True
        c1gCongThuc_CT.RestoreCaption(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.Auto)
        SetDataMapDefault()
        mintFormActionState = 0
        SetFormState(mintFormActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Editing needs at least one data row. With one fixed row and Rows.Count = 1, the check
        ' reads 0 < 1 and exits.
        If c1gCongThuc_CT.Rows.Count - 1 < c1gCongThuc_CT.Rows.Fixed Then Exit Sub
        mintFormActionState = 31
        SetFormState(mintFormActionState)
    End Sub

    Private Sub cmbID_DV_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbID_DV.SelectedIndexChanged
        If Not mblnSelectCombo Then
            Exit Sub
        End If
        ' Only the view filter changes, so pending bThem marks on other units' rows survive a
        ' switch of unit.
        mtblCongThucLuong_CT.DefaultView.RowFilter = "ID_BP = " & cmbID_DV.SelectedValue
        c1gCongThuc_CT.DataSource = mtblCongThucLuong_CT
        c1gCongThuc_CT.RestoreCaption(Nothing, TELDARA.CoreLib.AutoSizeModeEnum.Auto)
        SetDataMapDefault()
    End Sub

    ''' <summary>
    ''' Handles KeyDown. F8 in edit state deletes the current row's formula after confirmation, and
    ''' it does nothing when sTenCT is empty.
    ''' </summary>
    Private Sub c1gCongThuc_CT_KeyPress(sender As Object, e As KeyEventArgs) Handles c1gCongThuc_CT.KeyDown
        If mintFormActionState <> 31 Then Exit Sub
        If e.KeyCode <> Keys.F8 Then Exit Sub
        If IsDBNull(c1gCongThuc_CT(c1gCongThuc_CT.Row, c1gCongThuc_CT.Cols("sTenCT").Index)) Then Exit Sub

        If TELDARA.CoreLib.Fx.ThongBao("Bạn có muốn xóa công thức " & c1gCongThuc_CT(c1gCongThuc_CT.Row, c1gCongThuc_CT.Cols("sTenCT").Index) & " (" & c1gCongThuc_CT(c1gCongThuc_CT.Row, c1gCongThuc_CT.Cols("sMaCT").Index) & ") không?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, ContentAlignment.MiddleLeft, "Thông báo", TELDARA.CoreLib.eDefaultButton.Button2) <> DialogResult.Yes Then
            Exit Sub
        End If

        ' A row with a nonzero ID_CT_BP already exists in the database. It is marked -1 so
        ' btnSave_Click sends it through Update, and its sTenCT cell is set to 0.
        If TELDARA.Extensions.DataHelper.GetValue(c1gCongThuc_CT(c1gCongThuc_CT.Row, "ID_CT_BP"), 0) <> 0 Then
            c1gCongThuc_CT(c1gCongThuc_CT.Row, "bThem") = -1
            c1gCongThuc_CT(c1gCongThuc_CT.Row, "sTenCT") = 0
        Else
            ' A row not yet saved is simply cleared and reset to 0, so btnSave_Click skips it. The
            ' cursor returns to its sTenCT cell for new input.
            c1gCongThuc_CT.Rows(c1gCongThuc_CT.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            c1gCongThuc_CT(c1gCongThuc_CT.Row, "bThem") = 0
            c1gCongThuc_CT.Select(c1gCongThuc_CT.Row, c1gCongThuc_CT.Cols("sTenCT").Index)
        End If
    End Sub

    ''' <summary>
    ''' Tracks edits to sTenCT only, and only in edit state. It runs before the edited value is
    ''' committed, so it reads the editor's text.
    ''' </summary>
    Private Sub validate_Huyen(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles c1gCongThuc_CT.ValidateEdit
        Dim strColName As String

        If mintFormActionState <> 31 Then Exit Sub
        strColName = c1gCongThuc_CT.Cols(e.Col).Name
        If c1gCongThuc_CT.Editor Is Nothing Then Exit Sub
        If strColName <> "sTenCT" Then Exit Sub
        ' Clearing the text resets the row to 0, so nothing is saved for it. Any other text sets
        ' 1, which schedules a Delete and Insert on save.
        If c1gCongThuc_CT.Editor.Text = "" Then
            c1gCongThuc_CT(e.Row, "bThem") = 0
        Else
            c1gCongThuc_CT(e.Row, "bThem") = 1
        End If
    End Sub
#End Region
End Class
