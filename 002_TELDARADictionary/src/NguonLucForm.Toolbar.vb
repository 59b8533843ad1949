' Drives the NguonLuc editing form: it checks permissions and reads start-up parameters, fills the
' combos and lists, and keeps the toolbar buttons, tabs and close flow in step with ActionState.
' Most paths centre on m_clsNguonLuc.ID_NL, which picks the record that the detail, default-value
' and unit-conversion tabs load. Tab changes are refused while a record is being added or updated,
' so every button that starts editing selects the detail tab before it calls setFormState. On
' save, the selected tab decides the update routine. After a successful save or delete, the owner
' form is flagged for reload and the list grid row is patched in place.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Extensions
Imports TELDARA.LogManager

Partial Public Class NguonLucForm
    Inherits FormBase16

    ''' <summary>
    ''' IsBusy is raised while the combos are filled so that TabMainC1_SelectedIndexChanged ignores
    ''' any events fired during binding. Each combo gets a "code;name" display list and an ID value
    ''' column. The group list is filtered by m_LOAI_NL.
    ''' </summary>
    Private Sub loadComboData()
        Me.IsBusy = True
        Me.Cursor = Cursors.WaitCursor

        Dim _dtNhomDonViTinh As DataTable = New NhomDonViTinhMainClass().LoadTable
        cmbID_NHOM_DVT.SetupDataSource(_dtNhomDonViTinh, "MA_NHOM_DVT;TEN_NHOM_DVT", "ID_NHOM_DVT")

        Dim _dtDonViTinh As DataTable = m_clsDVT.LoadTable
        cmbID_DVT.SetupDataSource(_dtDonViTinh, "MA_DVT;TEN_DVT", "ID_DVT")

        Dim _dtQuocGia As DataTable = New QuocGiaClass().LoadTable
        cmbID_QG.SetupDataSource(_dtQuocGia, "MA_QGIA;TEN_QGIA", "ID_QGIA")

        Dim _dtNhomNguonLuc As DataTable = New NhomNguonLucClass().LoadTableBy(m_LOAI_NL, 0)
        cmbID_NHOM_NL.SetupDataSource(_dtNhomNguonLuc, "MA_NHOM_NL;TEN_NHOM_NL", "ID_NHOM_NL")
        Me.IsBusy = False
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reloads m_clsNguonLucSub from the database for the current ID_NL each time it is called,
    ''' then copies every stored price and percentage into its numeric control. It is the reverse of
    ''' bit1NguonLucSub_Get.
    ''' </summary>
    Private Sub bit1NguonLucSub_Show()
        With m_clsNguonLucSub
            .Load(m_clsNguonLuc.ID_NL)
            c1nGIA_NHAP.Value = .GIA_NHAP
            c1nPTR_VAT.Value = .PTR_VAT
            c1nPTR_TNK.Value = .PTR_TNK
            c1nPTR_TDB.Value = .PTR_TDB
            c1nPTR_TXK.Value = .PTR_TXK
            c1nPTR_CK.Value = .PTR_CK
            c1nPTR_CP.Value = .PTR_CP

            c1nGIA_THUCTE.Value = .GIA_THUCTE
            c1nBANLE_PTRLAI.Value = .BANLE_PTRLAI
            c1nBANLE_GIA.Value = .BANLE_GIA
            c1nBANBUON_PTRLAI.Value = .BANBUON_PTRLAI
            c1nBANBUON_GIA.Value = .BANBUON_GIA
        End With
    End Sub

    ''' <summary>
    ''' ID_NL is copied first so the collected values belong to the record now selected, not to
    ''' whichever record was loaded last. Each control value passes through DataHelper.GetValue with
    ''' 0 as the fallback argument.
    ''' </summary>
    Private Sub bit1NguonLucSub_Get()
        With m_clsNguonLucSub
            .ID_NL = m_clsNguonLuc.ID_NL
            .GIA_NHAP = DataHelper.GetValue(c1nGIA_NHAP.Value, 0)
            .PTR_VAT = DataHelper.GetValue(c1nPTR_VAT.Value, 0)
            .PTR_TNK = DataHelper.GetValue(c1nPTR_TNK.Value, 0)
            .PTR_TDB = DataHelper.GetValue(c1nPTR_TDB.Value, 0)
            .PTR_TXK = DataHelper.GetValue(c1nPTR_TXK.Value, 0)
            .PTR_CK = DataHelper.GetValue(c1nPTR_CK.Value, 0)
            .PTR_CP = DataHelper.GetValue(c1nPTR_CP.Value, 0)

            .GIA_THUCTE = DataHelper.GetValue(c1nGIA_THUCTE.Value, 0)
            .BANLE_PTRLAI = DataHelper.GetValue(c1nBANLE_PTRLAI.Value, 0)
            .BANLE_GIA = DataHelper.GetValue(c1nBANLE_GIA.Value, 0)
            .BANBUON_PTRLAI = DataHelper.GetValue(c1nBANBUON_PTRLAI.Value, 0)
            .BANBUON_GIA = DataHelper.GetValue(c1nBANBUON_GIA.Value, 0)
        End With
    End Sub

    ''' <summary>
    ''' Loads the table only once: a non-Nothing m_dtDVT counts as already loaded, so later calls do
    ''' nothing. RestoreCaption depends on the BackupCaption call made in the Shown handler.
    ''' </summary>
    Private Sub LoadDonViTinhList()
        If m_dtDVT Is Nothing Then
            m_dtDVT = m_clsDVT.LoadTable
            grdDonViTinhList.DataSource = m_dtDVT
            grdDonViTinhList.RestoreCaption(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' On the first call this also builds m_dtDVT_Copy, a separate copy of the unit table used as
    ''' the lookup source for the conversion grid's unit column, so that grid does not share the
    ''' DataTable bound to grdDonViTinhList.
    ''' </summary>
    Private Sub LoadNguonLucDonViTinhQuyDoi()
        If m_dtDVT Is Nothing Then
            LoadDonViTinhList()

            'DUNG CACHE DE BINDING COMBOBOX DONVITINH GRID DONVITINHQUYDOI
            m_dtDVT_Copy = m_dtDVT.Copy
        End If

        ' Conversion rows are fetched again on every call, so switching to this tab always shows
        ' the data for the current ID_NL.
        m_dtNguonLucDVTQD = m_clsNguonLuc.LoadNguonLucDonViTinhQuyDoi(m_clsNguonLuc.ID_NL)
        Dim _TransState_Col_Name = "TransState"
        ' The TransState column is added only when the loaded table lacks it, and new rows default
        ' to 0, which passes the filter set below.
        If (m_dtNguonLucDVTQD.Columns.IndexOf(_TransState_Col_Name) < 0) Then
            Dim _TransState_Col = New DataColumn("TransState", GetType(Int32))
            _TransState_Col.DefaultValue = 0
            m_dtNguonLucDVTQD.Columns.Add(_TransState_Col)

        End If
        ' Rows whose TransState is negative stay in the table but are hidden from the grid.
        m_dtNguonLucDVTQD.DefaultView.RowFilter = "TransState >= 0"
        grdDonViTinhQuyDoi.DataSource = m_dtNguonLucDVTQD
        grdDonViTinhQuyDoi.RestoreCaption(Nothing)


        m_clsDVT.SetStyleDonViTinh(grdDonViTinhQuyDoi, "ID_DVT", "TEN_DVT", m_dtDVT_Copy)

        ' Finds the record's own unit in the unit list, searching from the first non-fixed row.
        ' FindRow returns -1 when the unit is absent, and then the current selection is left as it
        ' is.
        Dim _row As Integer = grdDonViTinhList.FindRow(m_clsNguonLuc.ID_DVT, grdDonViTinhList.Rows.Fixed, grdDonViTinhList.Cols("ID_DVT").Index, False)
        If _row >= 0 Then
            grdDonViTinhList.Row = _row
            grdDonViTinhList.ShowCell(grdDonViTinhList.Row, grdDonViTinhList.Cols("MA_DVT").Index)

        End If
    End Sub


    ''' <summary>
    ''' Runs on Shown despite its name. If permission is refused, the form closes before any data is
    ''' loaded.
    ''' </summary>
    Private Sub frmNguonLuc_Load(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        If Not SetPermission(Me, btnAdd, btnEdit, btnDelete, btnPrint, btnImport) Then
            ThongBao(App.Message_NoPermition)
            Me.Close()
            Exit Sub
        End If


        ''BIT_LOAI_NL
        If Parameters("BIT_LOAI_NL") IsNot Nothing Then
            ' BIT_LOAI_NL wins when both parameters are given. A value that does not parse as an
            ' Integer closes the form. When only LOAI_NL is given, m_LOAI_NL is kept for the group
            ' combo filter and converted to m_BIT_LOAI_NL. With neither parameter, both fields
            ' keep their earlier values.
            If Not Integer.TryParse(CStr(Parameters("BIT_LOAI_NL")), m_BIT_LOAI_NL) Then
                ThongBao("Qúy vị chú ý: Tham số BIT_LOAI_NL không hợp lệ")
                Me.Close()
                Exit Sub
            End If

        ElseIf Parameters("LOAI_NL") IsNot Nothing Then

            m_LOAI_NL = Parameters("LOAI_NL").ToString()
            m_BIT_LOAI_NL = m_clsNguonLuc.ConvertBIT_LOAI_NL(m_LOAI_NL)

        End If

        tpgGiaTriMacDinh.TabVisible = False

        tpgDetail.Tag = 15

        ' Captions are backed up here, before any grid is bound, so the later RestoreCaption calls
        ' have a saved layout to restore.
        grdNguonLucList.BackupCaption()
        grdDonViTinhList.BackupCaption()
        grdDonViTinhQuyDoi.BackupCaption()

        'collapsed splitContainerLeft
        SplitContainerLeft.Panel1Collapsed = True

        drdDoiTuong.LinkControl = txtTEN_DT
        drdDoiTuong.LinkField = "TEN_DT"

        ' IsBusy is cleared before the loads below. loadComboData raises it again and clears it
        ' for its own work.
        Me.IsBusy = False

        loadComboData()

        lsvLoaiNL.loadList()
        loadNhomNguonLuc()
        loadDanhSachNguonLuc()

        ' The search panel is attached only after the list grid has been filled.
        SearchPanel1.SetC1FlexGridSearchPanel(grdNguonLucList, SearchPanel1)
    End Sub

    Private Sub NguonLucForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' A form opened in New state starts adding only when SetPermission has left btnAdd visible
        ' and enabled. Otherwise it stays as opened without applying any state.
        If Me.ActionState = EActionState.actionStateNew Then
            If Me.btnAdd.Visible AndAlso Me.btnAdd.Enabled Then
                btnAdd_Click(btnAdd, e)
            Else
                Exit Sub
            End If

        Else
            setFormState(Me.ActionState)
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Each tab loads its data only when it is selected, and nothing loads while IsBusy is set,
    ''' such as during combo binding.
    ''' </summary>
    Private Sub TabMainC1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles c1tMain.SelectedIndexChanged
        If IsBusy Then Exit Sub

        If c1tMain.SelectedTab.Name = tpgDetail.Name Then
            loadChiTietNguonLuc(m_clsNguonLuc.ID_NL, 0)
            Me.chkCheckAll.Visible = False
        ElseIf c1tMain.SelectedTab.Name = tpgGiaTriMacDinh.Name Then
            bit1NguonLucSub_Show()

        ElseIf c1tMain.SelectedTab.Name = tpgDonViTinhQuyDoi.Name Then
            LoadNguonLucDonViTinhQuyDoi()
        End If

        ' The index of the tab just shown is kept in the control's Tag.
        c1tMain.Tag = c1tMain.SelectedIndex
    End Sub


    ''' <summary>
    ''' Tab switching is cancelled while adding or updating, so unsaved input on the detail tab
    ''' cannot be left behind silently.
    ''' </summary>
    Private Sub TabMainC1_SelectedIndexChanging(sender As Object, e As C1.Win.C1Command.SelectedIndexChangingEventArgs) Handles c1tMain.SelectedIndexChanging
        If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
            Fx.Alert("Quý vị phải lưu dữ liệu hoặc hủy dữ liệu trước khi muốn chuyển tab", 5)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Closing with unsaved work asks for confirmation, and any answer other than Yes keeps the
    ''' form open.
    ''' </summary>
    Private Sub frmForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate) Then
            If (ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes) Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmForm_Closed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()

    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The detail tab must be selected before setFormState moves to New state, because
    ''' SelectedIndexChanging cancels tab changes once that state is set. Selecting the tab also
    ''' fires the Changed handler, which loads the detail once before the explicit load below.
    ''' </summary>
    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        c1tMain.SelectedTab = tpgDetail
        loadChiTietNguonLuc(-1, 22)
        setFormState(EActionState.actionStateNew)
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' An ID_NL of 0 means no record is loaded for editing.
        If m_clsNguonLuc.ID_NL = 0 Then
            ThongBao("Quý vị chưa chọn nguồn lực cần sửa!")
            Exit Sub
        End If
        setFormState(EActionState.actionStateUpdate)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' As in btnCopy_Click, the tab is selected first because tab changes are refused after
        ' setFormState(New).
        c1tMain.SelectedTab = tpgDetail
        loadChiTietNguonLuc(0, 0)

        setFormState(EActionState.actionStateNew)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Returns when the grid holds only fixed rows. For example, 1 fixed row and 3 data rows
        ' gives 4 - 1 = 3, so the delete goes on.
        If (grdNguonLucList.Rows.Count - grdNguonLucList.Rows.Fixed = 0) Then Exit Sub

        Dim _ID_NL As Integer = 0
        ' With the cursor on a fixed (header) row, _ID_NL stays 0 and the method returns.
        If (grdNguonLucList.Row >= grdNguonLucList.Rows.Fixed) Then
            _ID_NL = grdNguonLucList(grdNguonLucList.Row, "ID_NL")
        End If

        If _ID_NL = 0 Then
            Exit Sub
        ElseIf (Db.Exist("bit2PSHangHoaSub1", "ID_NL", _ID_NL, False) OrElse
            Db.Exist("BITvSoCai2", "ID_SP", _ID_NL, False) OrElse
            Db.Exist("bit2PSTaiSan", "ID_TS", _ID_NL, False)) Then
            ThongBao("Xin lỗi, Quý vị không thể xoá nguồn lực [" & m_clsNguonLuc.TEN_NL & "]" & ControlChars.CrLf & "(Nguồn lực này đã được sử dụng trên các chứng từ phát sinh)")
            Exit Sub
        ElseIf ThongBao("Quý vị có chắc chắn xóa danh mục: " & m_clsNguonLuc.TEN_NL & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.Yes Then
            ' The record and its DeleteNguonLucKhachHang rows are deleted. The grid row is then
            ' removed directly instead of reloading the list, and the detail panel is cleared.
            m_clsNguonLuc.Delete(_ID_NL)
            m_clsNguonLuc.DeleteNguonLucKhachHang(_ID_NL)
            grdNguonLucList.Rows.Remove(grdNguonLucList.Row)
            loadChiTietNguonLuc(-1, 0)
            If (Me.Owner IsNot Nothing) Then
                SetReloadState(Me.Owner, True)
            End If
            Return
        End If
        Return
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel does anything only while adding or updating, and only after the user confirms.
        If ActionState = EActionState.actionStateNew Or ActionState = EActionState.actionStateUpdate Then
            If (ThongBao(App.Message_ConfirmCancelUpdate, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                loadChiTietNguonLuc(-1, 0)
                setFormState(37)
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim _SAVED As Boolean = False
        ' Only the detail and default-value tabs save. On any other tab _SAVED stays False and
        ' nothing follows.
        Select Case c1tMain.SelectedTab.Name
            Case tpgDetail.Name
                _SAVED = updateNguonLuc()
            Case tpgGiaTriMacDinh.Name
                _SAVED = updateNguonLucSub()
        End Select

        If _SAVED Then
            If Me.Owner IsNot Nothing Then
                SetReloadState(Me.Owner, True)
            End If
            If CloseAfterSave Then
                ' ActionState is reset before Close because FormClosing asks for confirmation
                ' while the state is New or Update.
                Me.ActionState = 0
                Me.Close()
            Else
                setFormState(EActionState.actionStateLoad)
            End If
            Exit Sub
        End If
        Return
    End Sub

    ''' <summary>
    ''' Validates first and returns False on invalid input. Otherwise it copies the inputs into
    ''' m_clsNguonLuc, writes to the database, and mirrors the result into m_dtNguonLuc and the list
    ''' grid without reloading the list. Any exception is logged and shown, and False is returned,
    ''' so btnSave_Click leaves the form state unchanged.
    ''' </summary>
    Public Function updateNguonLuc() As Boolean
        If Not bit1NguonLuc_ValidInput() Then Return False

        Dim _row As Integer = -1

        bit1NguonLuc_Get()
        Try
            ' And does not short-circuit, so ExistID runs even when ID_NL is 0. The update path
            ' needs a non-zero ID that also exists in the database; otherwise the record is
            ' inserted.
            If m_clsNguonLuc.ID_NL <> 0 And m_clsNguonLuc.ExistID(m_clsNguonLuc.ID_NL) Then
                ' Update
                m_clsNguonLuc.Update()
                If m_dtNguonLuc IsNot Nothing Then
                    ' The row filter is cleared before FindRow so a row hidden by the current
                    ' search can still be found and patched.
                    m_dtNguonLuc.DefaultView.RowFilter = ""
                    _row = grdNguonLucList.FindRow(m_clsNguonLuc.ID_NL, grdNguonLucList.Rows.Fixed, grdNguonLucList.Cols("ID_NL").Index, False)
                    ExportToC1R(_row)
                End If
            Else
                'Insert
                m_clsNguonLuc.Insert()
                txtMA_NL.Tag = m_clsNguonLuc.ID_NL ' the new ID, so that an edit right after this save updates the row

                ' The inserted record is appended to the bound table. AcceptChanges marks the new
                ' row as unchanged, so the table does not list it as a pending insert.
                Dim _newRow As DataRow = m_dtNguonLuc.NewRow
                m_clsNguonLuc.ExportToDR(_newRow)
                m_dtNguonLuc.Rows.Add(_newRow)
                m_dtNguonLuc.AcceptChanges()
                m_dtNguonLuc.DefaultView.RowFilter = ""
                _row = grdNguonLucList.FindRow(m_clsNguonLuc.ID_NL, grdNguonLucList.Rows.Fixed, grdNguonLucList.Cols("ID_NL").Index, False)


            End If

            ' The row is selected and scrolled into view only when it was found among data rows.
            ' For example, with 1 fixed row, a FindRow result of -1 or 0 is skipped.
            If _row >= grdNguonLucList.Rows.Fixed Then
                m_dtNguonLuc.DefaultView.RowFilter = ""
                grdNguonLucList.Row = _row
                grdNguonLucList.ShowCell(grdNguonLucList.Row, grdNguonLucList.Cols("MA_NL").Index)
            End If
            Fx.Alert(App.Message_Updated, 5)

            If Me.Owner IsNot Nothing Then
                SetReloadState(Me.Owner, True)
            End If

        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            Fx.Alert(ex.Message, 5)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Copies m_clsNguonLuc fields into the given grid row, writing each field only if the grid has
    ''' a column of that name, so layouts without some columns still work. Errors are logged and
    ''' shown but not passed on, so updateNguonLuc still reports success.
    ''' </summary>
    Public Sub ExportToC1R(_row As Integer)
        Try
            If grdNguonLucList.Cols.IndexOf("ID_NL") >= 0 Then grdNguonLucList(_row, "ID_NL") = m_clsNguonLuc.ID_NL
            If grdNguonLucList.Cols.IndexOf("MA_NL") >= 0 Then grdNguonLucList(_row, "MA_NL") = m_clsNguonLuc.MA_NL
            If grdNguonLucList.Cols.IndexOf("TEN_NL") >= 0 Then grdNguonLucList(_row, "TEN_NL") = m_clsNguonLuc.TEN_NL
            If grdNguonLucList.Cols.IndexOf("TEN_NL_E") >= 0 Then grdNguonLucList(_row, "TEN_NL_E") = m_clsNguonLuc.TEN_NL_E
            If grdNguonLucList.Cols.IndexOf("ID_DVT") >= 0 Then grdNguonLucList(_row, "ID_DVT") = m_clsNguonLuc.ID_DVT
            If grdNguonLucList.Cols.IndexOf("ID_NHOM_DVT") >= 0 Then grdNguonLucList(_row, "ID_NHOM_DVT") = m_clsNguonLuc.ID_NHOM_DVT
            If grdNguonLucList.Cols.IndexOf("ID_NHOM_NL") >= 0 Then grdNguonLucList(_row, "ID_NHOM_NL") = m_clsNguonLuc.ID_NHOM_NL
            If grdNguonLucList.Cols.IndexOf("ID_QG") >= 0 Then grdNguonLucList(_row, "ID_QG") = m_clsNguonLuc.ID_QG
            If grdNguonLucList.Cols.IndexOf("ID_DT") >= 0 Then grdNguonLucList(_row, "ID_DT") = m_clsNguonLuc.ID_DT
            If grdNguonLucList.Cols.IndexOf("TSKT") >= 0 Then grdNguonLucList(_row, "TSKT") = m_clsNguonLuc.TSKT
            If grdNguonLucList.Cols.IndexOf("MAU_SX") >= 0 Then grdNguonLucList(_row, "MAU_SX") = m_clsNguonLuc.MAU_SX
            If grdNguonLucList.Cols.IndexOf("MA_SX") >= 0 Then grdNguonLucList(_row, "MA_SX") = m_clsNguonLuc.MA_SX
            If grdNguonLucList.Cols.IndexOf("NAM_SX") >= 0 Then grdNguonLucList(_row, "NAM_SX") = m_clsNguonLuc.NAM_SX
            If grdNguonLucList.Cols.IndexOf("HANG_SX") >= 0 Then grdNguonLucList(_row, "HANG_SX") = m_clsNguonLuc.HANG_SX
            If grdNguonLucList.Cols.IndexOf("MA_VACH") >= 0 Then grdNguonLucList(_row, "MA_VACH") = m_clsNguonLuc.MA_VACH
            If grdNguonLucList.Cols.IndexOf("TON_SAN") >= 0 Then grdNguonLucList(_row, "TON_SAN") = m_clsNguonLuc.TON_SAN
            If grdNguonLucList.Cols.IndexOf("TON_TRAN") >= 0 Then grdNguonLucList(_row, "TON_TRAN") = m_clsNguonLuc.TON_TRAN
            If grdNguonLucList.Cols.IndexOf("GHI_CHU") >= 0 Then grdNguonLucList(_row, "GHI_CHU") = m_clsNguonLuc.GHI_CHU
            If grdNguonLucList.Cols.IndexOf("ID_IMG") >= 0 Then grdNguonLucList(_row, "ID_IMG") = m_clsNguonLuc.ID_IMG

        Catch ex As Exception
            LogService.Error(Reflection.MethodBase.GetCurrentMethod().Name, ex)
            ThongBao(App.Message_Error & ex.Message)
        End Try

    End Sub

End Class
