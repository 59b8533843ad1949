' Lists the accounting periods of the session's unit in a grid and lets the user add, edit,
' delete, lock or unlock a period, or make one the current period. loadData fills m_dtKTT and
' binds the grid to it. Each grid row change copies the selected row into the shared m_clsKKT
' record, which the detail fields, the buttons and the database calls all read. setFormState
' switches between View and the two detail states, and the function keys fire only the buttons
' that state left visible and enabled. Saving a period or picking the current one tells the owner
' form to reload.
Imports TELDARA.CoreLib
Imports TELDARA.Extensions

Public Class KyKeToanForm
    Inherits TELDARA.CoreLib.FormBase16

    ''' <summary>
    ''' Working record shared by every action. SelectedKyKeToan replaces it with the selected row,
    ''' while Add resets it in place to an empty period whose ID_KKT is 0.
    ''' </summary>
    Private m_clsKKT As New KyKeToanClass
    ''' <summary>
    ''' Periods loaded for the unit. Its row count decides the default dates of a new period and
    ''' whether delete runs at all.
    ''' </summary>
    Private m_dtKTT As DataTable

#Region " Properties "
    ''' <summary>
    ''' Reading this has a side effect. When a data row is selected and its ID_KKT differs from the
    ''' cached record, a new record is built from that row. With no data row selected, or with the
    ''' same ID, the cached record is returned unchanged, including an empty one left by Add.
    ''' </summary>
    Public ReadOnly Property SelectedKyKeToan As KyKeToanClass
        Get
            If grdList.Row >= grdList.Rows.Fixed Then
                If m_clsKKT.ID_KKT <> DataHelper.Parse(Of Int32)(grdList.Rows(grdList.Row)("ID_KKT")) Then
                    m_clsKKT = New KyKeToanClass
                    m_clsKKT.ImportDataRow(grdList.Rows(grdList.Row))
                End If
            End If
            Return m_clsKKT
        End Get
    End Property

    ''' <summary>
    ''' Session unit; it scopes the period list in loadData and the clean-up procedures.
    ''' </summary>
    Public ReadOnly Property ID_DV As Int32
        Get
            Return TELDARA.CoreLib.SessionHelper.ID_DV
        End Get
    End Property
#End Region

#Region " Form Actions "
    ''' <summary>
    ''' Insert_Detail and Update_Detail hide the list buttons, lock the grid and show the detail
    ''' group, and Insert also clears the record and its checkboxes. Any other state does the
    ''' reverse and clears the error marks. The lock and current-period buttons stay disabled while
    ''' editing.
    ''' </summary>
    Private Sub setFormState(ByVal action As Int32)
        ActionState = action
        If ActionState = TELDARA.CoreLib.FormBase16.enmActionState.Insert_Detail Or ActionState = TELDARA.CoreLib.FormBase16.enmActionState.Update_Detail Then
            SetControlsVisible(False, btnAdd, btnEdit, btnDelete, btnCleanUp, btnSoDuTaiKhoan, btnTonKho)
            SetControlsVisible(True, btnSave, btnCancel)
            grdList.Enabled = False
            If ActionState = TELDARA.CoreLib.FormBase16.enmActionState.Insert_Detail Then
                '-- Xoa trang du lieu
                m_clsKKT.ResetValue()
                '-- 
                clsKKT_Show()
                '-- Trang thai
                chkDANG_HT.Checked = False
                chkDA_CHOT.Checked = False
                chkDA_KHOA.Checked = False
            End If

            btnKhoaSo.Enabled = False
            btnChonKyHachToan.Enabled = False
            grpDetail.Visible = True
        Else
            ErrorProvider1.Clear()
            SetControlsVisible(True, btnAdd, btnEdit, btnDelete, btnCleanUp, btnSoDuTaiKhoan, , btnTonKho)
            SetControlsVisible(False, btnSave, btnCancel)
            grdList.Enabled = True
            btnKhoaSo.Enabled = True
            ' Enabled only for a saved period (ID_KKT not 0) that is not already the current one.
            btnChonKyHachToan.Enabled = Not m_clsKKT.DANG_HT And m_clsKKT.ID_KKT <> 0
            grpDetail.Visible = False
        End If
        btnCleanUp.Visible = False
    End Sub


#End Region

#Region " Form Events "
    ''' <summary>
    ''' Runs on Shown, not Load. Without permission the form closes before any data is read.
    ''' </summary>
    Private Sub frmForm_Load(sender As Object, e As EventArgs) Handles MyBase.Shown
        If Not MyBase.SetPermission(Me, btnAdd, btnEdit, btnDelete) Then
            Fx.ThongBao(App.Message_NoPermition, , , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1)
            Me.Close()
            Return
        End If

        ' Captions are backed up here so loadData can restore them after each rebind.
        grdList.BackupCaption()
        loadData()
        setFormState(enmActionState.View)
    End Sub

    ''' <summary>
    ''' Copies m_clsKKT into the detail controls. A period with ID_KKT 0 first gets a whole calendar
    ''' year as its range: a ngayKT in year Y gives 1 January Y to 31 December Y.
    ''' </summary>
    Private Sub clsKKT_Show()
        If m_clsKKT.ID_KKT = 0 Then
            Dim ngayKT As DateTime = Today.Date
            ' Only Insert with an empty list takes the year from GetNgayDauKy. Every other case
            ' uses the current year.
            If ActionState = enmActionState.Insert_Detail Then
                ' Thêm mới
                If m_dtKTT.Rows.Count <= 0 Then
                    ' có sys_ngày đầu kỳ thì sử dụng sys_ngày này
                    ngayKT = m_clsKKT.GetNgayDauKy(Today.Date, SessionHelper.ID_DV)
                Else
                    ngayKT = Today.Date
                End If
            End If
            m_clsKKT.TU_NGAY = DateSerial(ngayKT.Year, 1, 1)
            m_clsKKT.DEN_NGAY = DateSerial(ngayKT.Year, 12, 31)
        End If
        txtGHI_CHU.Value = m_clsKKT.GHI_CHU
        dtmTU_NGAY.Value = m_clsKKT.TU_NGAY
        dtmDEN_NGAY.Value = m_clsKKT.DEN_NGAY
        chkDANG_HT.Checked = m_clsKKT.DANG_HT
        chkDA_CHOT.Checked = m_clsKKT.DA_CHOT
        chkDA_KHOA.Checked = m_clsKKT.DA_KHOA
        '
        UpdateButtonText___DA_KHOA()
        '
        btnChonKyHachToan.Enabled = Not m_clsKKT.DANG_HT And m_clsKKT.ID_KKT <> 0
    End Sub
    ''' <summary>
    ''' Reverse of clsKKT_Show. A cleared date picker becomes DateTime.MinValue rather than Nothing.
    ''' </summary>
    Private Sub clsKKT_Get()

        m_clsKKT.TU_NGAY = IIf(dtmTU_NGAY.ValueIsDbNull, DateTime.MinValue, dtmTU_NGAY.Value)
        m_clsKKT.DEN_NGAY = IIf(dtmDEN_NGAY.ValueIsDbNull, DateTime.MinValue, dtmDEN_NGAY.Value)
        m_clsKKT.GHI_CHU = txtGHI_CHU.Text
        '
        If m_clsKKT.ID_DV = 0 Then
            m_clsKKT.ID_DV = SessionHelper.ID_DV
        End If
    End Sub
    ''' <summary>
    ''' Both checks mark dtmDEN_NGAY. When both fail, the later message replaces the first, and
    ''' focus goes to the first failing control.
    ''' </summary>
    Private Function clsKKT_ValidInput() As Boolean
        Dim iCountError As Int32 = 0
        Dim ErrorMessage As String = ""
        Dim objFocus As Object = Nothing
        '
        If dtmDEN_NGAY.ValueIsDbNull Then
            iCountError += 1
            ErrorProvider1.SetError(Me.dtmDEN_NGAY, "Dữ liệu không hợp lệ")
            If objFocus Is Nothing Then objFocus = dtmDEN_NGAY
            ErrorMessage = "Ngày kỳ kế toán không hợp lệ"
        End If
        '
        If m_clsKKT.Exist(m_clsKKT.NGAY_KKT, m_clsKKT.ID_KKT, m_clsKKT.ID_DV) Then
            iCountError += 1
            ErrorProvider1.SetError(Me.dtmDEN_NGAY, "Kỳ kế toán đã tồn tại")
            If objFocus Is Nothing Then objFocus = dtmDEN_NGAY
            ErrorMessage = "Kỳ kế toán đã tồn tại"
        End If

        If iCountError > 0 Then
            If ErrorMessage <> "" Then
                Fx.ThongBao("Quý vị kiểm tra lại các thông tin sau: " & ErrorMessage, , , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1)
            End If
            If objFocus IsNot Nothing Then
                ' Late-bound call made through Object.
                objFocus.focus()
            End If
            '
            Return False
        Else
            Return True
        End If
    End Function
    Public Sub ShowInfo_ChungTuDauKy()
    End Sub
    ''' <summary>
    ''' Any key first clears the error marks. Each shortcut calls its click handler only when that
    ''' button is visible and enabled, so it obeys the state setFormState set. Keys with no
    ''' shortcut, including F8 without Ctrl, go to Fx.HandleNextTAB.
    ''' </summary>
    Private Sub frmForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If Me.ErrorProvider1 IsNot Nothing Then
            Me.ErrorProvider1.Clear()
        End If
        If e.KeyCode = Keys.F12 Then    '-- F12: Lưu
            If btnSave.Visible AndAlso btnSave.Enabled Then
                btnSave_Click(btnSave, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then    '-- F3: Sửa
            If btnEdit.Visible AndAlso btnEdit.Enabled Then
                btnEdit_Click(btnEdit, e)
            End If
        ElseIf e.KeyCode = Keys.F4 Then    '-- F4: Thêm
            If btnAdd.Visible AndAlso btnAdd.Enabled Then
                btnAdd_Click(btnAdd, e)
            End If
        ElseIf e.KeyCode = Keys.F8 AndAlso e.Control Then   '-- CTRL+F8: Xóa
            If btnDelete.Visible AndAlso btnDelete.Enabled Then
                btnDelete_Click(btnDelete, e)
            End If
        ElseIf e.KeyCode = Keys.F10 Then       '-- F10
            Fx.Alert("F12 để lưu dữ liệu", , , System.Drawing.ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.F1 Then       '-- F1: Trợ giúp
            Fx.Alert("Tài liệu trợ giúp đang được cập nhật!" & vbCrLf & "Xin quý vị liên lạc với người quản trị để biết thêm chi tiết", , , System.Drawing.ContentAlignment.MiddleLeft)
        ElseIf e.KeyCode = Keys.Escape Then  'ESC: Đóng/Cancel
            If ActionState = enmActionState.Insert_Detail Or ActionState = enmActionState.Update_Detail Then
                If btnCancel.Visible AndAlso btnCancel.Enabled Then
                    btnCancel_Click(btnCancel, e)
                End If
            Else
                If btnClose.Visible AndAlso btnClose.Enabled Then
                    btnClose_Click(btnClose, e)
                End If
            End If
        Else
            Fx.HandleNextTAB(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Closing while editing needs a Yes, and any other answer keeps the form open. In View the
    ''' form closes without asking.
    ''' </summary>
    Private Sub frmForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If ActionState = enmActionState.Insert_Detail Or ActionState = enmActionState.Update_Detail Then
            If (Fx.ThongBao(App.Message_ConfirmCancelUpdate, _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question, , , _
                            eDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes) Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub frmForm_Closed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If Me.Owner IsNot Nothing Then
            Me.Owner.Activate()
        End If
    End Sub

    ''' <summary>
    ''' ActionState is set before clsKKT_Show so that the default-date branch for a new period runs.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ActionState = enmActionState.Insert_Detail
        m_clsKKT.ResetValue()
        clsKKT_Show()
        setFormState(ActionState)
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        ' Reading SelectedKyKeToan syncs m_clsKKT with the grid row, so the lock test below
        ' applies to that row.
        If Me.SelectedKyKeToan.ID_KKT = 0 Then
            Fx.ThongBao("Kỳ kế toán không xác định!", , , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1)
            Return
        End If
        If m_clsKKT.DA_KHOA Then
            Fx.ThongBao("Không thể sửa kỳ kế toán đã khóa!", , , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1)
            Return
        End If
        ActionState = enmActionState.Update_Detail
        setFormState(ActionState)
        '
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' Runs only in View with at least one loaded row, and a locked period cannot be deleted.
        If ActionState = enmActionState.View AndAlso m_dtKTT.Rows.Count >= 1 Then
            '
            If Me.SelectedKyKeToan.ID_KKT = 0 Then
                Fx.ThongBao("Xin Quý vị chọn kỳ kế toán trước khi xóa!", , , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1)
                Return
            End If
            If m_clsKKT.DA_KHOA Then
                Fx.ThongBao("Không thể xóa kỳ kế toán đã khóa!", , , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1)
                Return
            End If
            '
            If SessionHelper.IsAuthorized(Me.GetType.FullName, , "Xin Quý vị nhập mã bảo mật xoá số liệu kỳ kế toán " & m_clsKKT.MA_KKT) Then
                ' The database delete runs first and the grid row is removed after it. If Delete
                ' throws, RemoveItem is skipped and the row stays.
                Try
                    Me.Cursor = Cursors.WaitCursor
                    '
                    m_clsKKT.Delete(m_clsKKT.ID_KKT)
                    '
                    grdList.RemoveItem(grdList.Row)
                    '
                Catch ex As Exception
                    Fx.ThongBao(ex.Message, , , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1)
                Finally
                    Me.Cursor = Cursors.Default
                End Try
                '
                ActionState = enmActionState.View
                ' State returns to View whether or not the delete succeeded.
                setFormState(ActionState)
            End If
        End If
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click


        ' Checked here as well as in clsKKT_ValidInput, so the save stops before any field is
        ' copied into m_clsKKT.
        If dtmDEN_NGAY.ValueIsDbNull Then
            Fx.ThongBao("Xin Quý vị chọn Đơn vị và Ngày chốt kỳ kế toán!", , , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1)
            Return
        End If

        Dim iRowAffect As Int32 = 0
        clsKKT_Get()

        If clsKKT_ValidInput() Then
            ' A nonzero ID_KKT means the record came from the grid and is updated. Add leaves it
            ' at 0, so the record is inserted.
            If m_clsKKT.ID_KKT <> 0 Then
                '-- update
                iRowAffect += m_clsKKT.Update()
            Else
                '-- insert
                iRowAffect += m_clsKKT.Insert()
            End If

            ActionState = enmActionState.View
            setFormState(ActionState)
            ' Reloads after setFormState so the grid, the lock images and m_clsKKT reflect the
            ' saved row.
            loadData()

            If Me.Owner IsNot Nothing Then
                ' The owner's ReLoad property, named through a lambda, is set to True so the owner
                ' refreshes.
                PropertyHelper.SetValue(Me.Owner, PropertyHelper.GetName(Of FormBase, Boolean)(Function(t) t.ReLoad), True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Has a WaitWindow worker signature and no Handles clause. e.Result stays -1 unless all four
    ''' steps finish, and then becomes 1.
    ''' </summary>
    Private Sub ChotSoLieu(sender As Object, e As TELDARA.CoreLib.WaitWindowEventArgs)
        e.Result = -1

        Try
            ' The closing date is the end date in the detail picker.
            Dim ngayChotSo As Date = CDate(dtmDEN_NGAY.Value)
            Dim ID_DV As Int32 = SessionHelper.ID_DV
            e.Window.Message = "Đang chốt số dư tài khoản cuối kỳ. Quý vị vui lòng chờ trong giây lát ..."
            ' Account detail closing runs before the account summary, and stock detail by lot runs
            ' before the stock summary.
            m_clsKKT.ChotCuoiKyTaiKhoanChiTiet(ngayChotSo, ID_DV, String.Empty)

            e.Window.Message = "Đang tổng hợp số dư tài khoản. Quý vị vui lòng chờ trong giây lát ..."
            m_clsKKT.ChotCuoiKyTaiKhoan(ngayChotSo, ID_DV, String.Empty)

            ' Zero is passed for ID_KHO and ID_NL.
            Dim ID_KHO As Int32 = 0
            Dim ID_NL As Int32 = 0
            e.Window.Message = "Đang chốt tồn kho cuối kỳ. Quý vị vui lòng chờ trong giây lát ..."
            m_clsKKT.ChotCuoiKyKhoChiTiet_Lo(ngayChotSo, ID_DV, ID_KHO, 0, ID_NL)

            e.Window.Message = "Đang tổng hợp tồn kho cuối kỳ. Quý vị vui lòng chờ trong giây lát ..."
            m_clsKKT.ChotCuoiKyKho(ngayChotSo, ID_DV, ID_KHO, ID_NL)
            '
            e.Result = 1

        Catch ex As Exception
            e.Window.Message = String.Format("Tiến trình bị dừng do: {0}", ex.Message)
            e.Window.StopMarquee = True
            '
            Threading.Thread.Sleep(5000)
            e.Result = -1
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If (ActionState = enmActionState.Insert_Detail Or ActionState = enmActionState.Update_Detail) Then
            ' Answering No leaves the form in its editing state.
            If (Fx.ThongBao(App.Message_ConfirmCancelUpdate, _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question, , , _
                            eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes) Then
                '-- End Confirm
                ActionState = enmActionState.View

                ' An add cleared m_clsKKT; take the selected row's period back before the buttons read it.
                Dim ID As Int32 = Me.SelectedKyKeToan.ID_KKT
                setFormState(ActionState)

            End If
        End If
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Has no Handles clause and only shows the no-permission message.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs)
        Fx.ThongBao(App.Message_NoPermition, , , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1)
    End Sub
    ''' <summary>
    ''' IsBusy is true while loadData rebinds, so row changes caused by binding are ignored. In
    ''' Insert, a row change must not overwrite the new entry.
    ''' </summary>
    Private Sub grdList_RowColChange(sender As Object, e As EventArgs) Handles grdList.RowColChange
        If Not IsBusy Then
            If ActionState <> enmActionState.Insert_Detail Then
                ' This read is kept for its side effect: it reloads m_clsKKT from the new row
                ' before clsKKT_Show displays it.
                Dim ID As Int32 = Me.SelectedKyKeToan.ID_KKT
                clsKKT_Show()
            End If

        End If
    End Sub
    Private Sub btnChuyenSD_Click(sender As Object, e As EventArgs)

    End Sub


#End Region

#Region " Data Access "
    Private Sub loadData()
        ' IsBusy stays true until binding and formatting finish.
        IsBusy = True
        ' Lock images are added to the table before binding, so the grid shows the LOCK_IMAGE
        ' column.
        m_dtKTT = m_clsKKT.LoadTableByDonVi(ID_DV)
        '
        Me.SetState(m_dtKTT)
        '
        grdList.DataSource = m_dtKTT
        grdList.RestoreCaption()
        '
        grdList.Cols("NAM_TC").Format = "#"
        '
        IsBusy = False
        ' Once binding is done, this syncs m_clsKKT with the current row through the getter's side
        ' effect, and the next line shows it.
        Dim ID As Int32 = SelectedKyKeToan.ID_KKT
        clsKKT_Show()
    End Sub

    ''' <summary>
    ''' Adds LOCK_IMAGE only when it is absent, because adding an existing column name to a
    ''' DataTable throws. Each row then gets the locked or unlocked image according to DA_KHOA.
    ''' </summary>
    Sub SetState(ByRef dtData As DataTable)
        Dim i As Int32
        'Bắt đầu chèn cột hình ảnh cho checkbox
        If dtData.Columns("LOCK_IMAGE") Is Nothing Then
            dtData.Columns.Add("LOCK_IMAGE", GetType(Image))
        End If

        For i = 0 To dtData.Rows.Count - 1

            If (dtData.Rows(i)("DA_KHOA") = True) Then
                dtData.Rows(i)("LOCK_IMAGE") = lblLocked.Image
            Else
                dtData.Rows(i)("LOCK_IMAGE") = lblUnLocked.Image
            End If
        Next
    End Sub
#End Region

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        loadData()
    End Sub

    '
    Private Sub btnCleanUp_Click(sender As Object, e As EventArgs) Handles btnCleanUp.Click
        ' After a Yes, three stored procedures run in order. First come the ending-balance deletes
        ' for accounts and then for stock, both for the fixed NGAY_PS date and the session unit,
        ' and then spKyKeToan___Update_DA_CHOT. An exception stops the remaining calls and shows
        ' its message.
        If TELDARA.CoreLib.Fx.ThongBao("Quý vị có chắc chắn xóa dữ liệu đầu kỳ không xác định kỳ kế toán không?", MessageBoxButtons.YesNo, , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            Try
                Me.Cursor = Cursors.WaitCursor
                '
                Dim Params As New List(Of DbParameter)
                '@NGAY_PS datetime =null,
                '@ID_DV int =0 
                Params.Add(New DbParameter("@NGAY_PS", New DateTime(1900, 1, 1), False))
                Params.Add(New DbParameter("@ID_DV", ID_DV, False))
                Db.ExecuteSP("spCuoiKyTaiKhoanDelete", Params, False)
                '
                Params.Clear()
                '@NGAY_PS datetime =null,
                '@ID_DV int =0 ,
                '@ID_KHO int =null,
                '@ID_NL int =null,
                Params.Add(New DbParameter("@NGAY_PS", New DateTime(1900, 1, 1), False))
                ' The list was cleared above, so the stock call receives only its own four
                ' parameters, with zero for ID_KHO and ID_NL.
                Params.Add(New DbParameter("@ID_DV", ID_DV, False))
                Params.Add(New DbParameter("@ID_KHO", 0, False))
                Params.Add(New DbParameter("@ID_NL", 0, False))
                Db.ExecuteSP("spCuoiKyKhoDelete", Params, False)


                Db.ExecuteSP("spKyKeToan___Update_DA_CHOT", False)
                TELDARA.CoreLib.Fx.Alert("Đã thực hiện lệnh.", , , System.Drawing.ContentAlignment.MiddleLeft)
            Catch ex As Exception
                TELDARA.CoreLib.Fx.ThongBao(ex.Message, , , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub btnSoDuTaiKhoan_Click(sender As Object, e As EventArgs) Handles btnSoDuTaiKhoan.Click
        ActionShowCuoiKyTaiKhoan()
    End Sub
    ''' <summary>
    ''' Empty here, and Overridable so a derived form can supply the action. Otherwise the button
    ''' does nothing.
    ''' </summary>
    Public Overridable Sub ActionShowCuoiKyTaiKhoan()
    End Sub
    '
    Private Sub btnTonKhoDauKy_Click(sender As Object, e As EventArgs) Handles btnTonKho.Click
        ActionShowCuoiKyKho()
    End Sub
    ''' <summary>
    ''' Empty here in the same way. btnTonKho has no effect unless a derived form overrides this.
    ''' </summary>
    Public Overridable Sub ActionShowCuoiKyKho()
    End Sub

    '
    Private Sub btnKhoaSo_Click(sender As Object, e As EventArgs) Handles btnKhoaSo.Click
        ' Check current row
        If grdList.Row < grdList.Rows.Fixed Then
            ' Nothing changes without a data row, or if the code requested below is not entered.
            Return
        End If
        ' SessionHelper
        If Not TELDARA.CoreLib.SessionHelper.IsAuthorized(Me.Name, , "Nhập mật mã thực hiện lệnh: " & btnKhoaSo.Text) Then
            Return
        End If

        ' The lock is toggled from the grid cell's current state. The database is written first,
        ' then the period the buttons read and the cell are updated to match.
        If grdList.GetCellCheck(grdList.Row, grdList.Cols("DA_KHOA").Index) = Global.C1.Win.C1FlexGrid.CheckEnum.Checked Then
            ' The ID comes from m_clsKKT, which RowColChange keeps in step with the selected row.
            m_clsKKT.Update___DA_KHOA(m_clsKKT.ID_KKT, False)
            m_clsKKT.DA_KHOA = False

            grdList.SetCellCheck(grdList.Row, grdList.Cols("DA_KHOA").Index, Global.C1.Win.C1FlexGrid.CheckEnum.Unchecked)
        Else
            m_clsKKT.Update___DA_KHOA(m_clsKKT.ID_KKT, True)
            m_clsKKT.DA_KHOA = True
            grdList.SetCellCheck(grdList.Row, grdList.Cols("DA_KHOA").Index, Global.C1.Win.C1FlexGrid.CheckEnum.Checked)
        End If
        ' Refreshes the button and the row's lock image from the cell just set.
        UpdateButtonText___DA_KHOA()
        '
        Fx.Alert(App.Message_Updated, , , System.Drawing.ContentAlignment.MiddleLeft)
    End Sub
    ''' <summary>
    ''' Takes the lock state from the grid cell, not from m_clsKKT, and writes the matching image
    ''' into the row's LOCK_IMAGE. Without a data row, the button keeps its last text and image.
    ''' </summary>
    Private Sub UpdateButtonText___DA_KHOA()
        ' Check current row
        If grdList.Row < grdList.Rows.Fixed Then
            Return
        End If
        If grdList.GetCellCheck(grdList.Row, grdList.Cols("DA_KHOA").Index) = Global.C1.Win.C1FlexGrid.CheckEnum.Checked Then
            btnKhoaSo.Text = "Mở khóa kỳ kế toán"
            btnKhoaSo.Image = lblLocked.Image

            grdList.Rows(grdList.Row)("LOCK_IMAGE") = lblLocked.Image
        Else
            btnKhoaSo.Text = "Khóa kỳ kế toán"
            btnKhoaSo.Image = lblUnLocked.Image

            grdList.Rows(grdList.Row)("LOCK_IMAGE") = lblUnLocked.Image
        End If
    End Sub

    '
    Private Sub btnChonKyHachToan_Click(sender As Object, e As EventArgs) Handles btnChonKyHachToan.Click
        ' After a Yes, the period is saved as current and FinanceYear reloads it. Its range is
        ' copied into KyBaoCao, listeners receive a FinanceYear data-change event, and the form
        ' closes. In View, closing asks nothing.
        If TELDARA.CoreLib.Fx.ThongBao(String.Format("Quý vị có chắc chắn chọn kỳ kế toán mặc định: {0} không?", m_clsKKT.TEN_KKT), MessageBoxButtons.YesNo, , System.Drawing.ContentAlignment.MiddleLeft, , eDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            m_clsKKT.Update___DANG_HT(m_clsKKT.ID_KKT)

            TELDARA.CoreSystem.FinanceYear.LoadKyKeToanDangChon()
            TELDARA.CoreSystem.KyBaoCao.TU_NGAY = TELDARA.CoreSystem.FinanceYear.TU_NGAY
            TELDARA.CoreSystem.KyBaoCao.DEN_NGAY = TELDARA.CoreSystem.FinanceYear.DEN_NGAY

            MyBase.OnDataChanged(New TELDARA.CoreLib.DataActionEventArgs(m_clsKKT, TELDARA.CoreLib.eSeverDataAction.FinanceYear))

            Me.Close()
        End If
    End Sub
End Class
