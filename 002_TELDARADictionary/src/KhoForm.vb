' Lets the user browse, add, edit and delete the rows that KhoClass loads and saves, with a grid
' listing every row and text boxes and combos showing the selected one. The Shown handler checks
' permissions, fills the combos and the grid, then enters the requested ActionState. m_clsKho is
' the shared buffer: DisplayKho fills it from the current grid row and copies it into the
' controls, and GetDisplayInfo copies the controls back before Insert or Update. FORM_VIEW
' switches the controls between view and edit mode. IsBusy keeps the grid's row-change handler
' quiet while the grid is being rebound. Function keys route to the button handlers only when
' those buttons are visible and enabled.
Imports TELDARA.AppPermission
Imports TELDARA.CoreLib
Imports TELDARA.LogManager

Public Class KhoForm
    Inherits FormBase16

    ''' <summary>
    ''' Table bound to grdList; LoadData replaces it on every reload.
    ''' </summary>
    Private fdtKHO As DataTable

    ''' <summary>
    ''' Holds the record currently shown; an ID_KHO of 0 makes Edit and Delete do nothing.
    ''' </summary>
    Public m_clsKho As KhoClass = New KhoClass
    Private m_clsDT As DoiTuongClass = New DoiTuongClass
    Private _dtDT As DataTable
    Private lstDT As DoiTuongClass = New DoiTuongClass
    Private Index As Integer = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Starts busy so grid row-change events raised before the first LoadData do not call
        ' DisplayKho.
        IsBusy = True
    End Sub

    ''' <summary>
    ''' If permission fails the form closes before any data loads. Loadcombo runs before LoadData
    ''' because DisplayKho sets SelectedValue on those combos.
    ''' </summary>
    Private Sub frmKHO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        If SetPermission(Me, btnAdd, btnEdit, btnDelete) = False Then
            ThongBao(App.Message_NoPermition)
            Me.Close()
            Exit Sub
        End If

        grdList.BackupCaption()
        Loadcombo()
        LoadData()
        ' Add mode opens a blank entry only if the Add button is usable. An Edit request without a
        ' usable Edit button falls back to plain viewing.
        If ActionState = E_ACTION_STATE.Add Then
            If btnAdd.Visible AndAlso btnAdd.Enabled Then
                btnAdd_Click(btnAdd, e)
            End If
        Else
            If ActionState = E_ACTION_STATE.Edit AndAlso Not (btnEdit.Visible AndAlso btnEdit.Enabled) Then
                ActionState = E_ACTION_STATE.None
            End If
            FORM_VIEW(ActionState)
        End If
    End Sub
    Public Sub LoadData()
        IsBusy = True
        ' LoadTable is called outside the Try, so only failures while binding the grid are logged
        ' and shown here.
        fdtKHO = m_clsKho.LoadTable
        Try
            grdList.DataSource = fdtKHO
            grdList.RestoreCaption()
        Catch ex As Exception
            LogService.Error(System.Reflection.MethodBase.GetCurrentMethod.Name, ex)
            ThongBao(ex.Message)
        End Try
        ' The receiving combo gets its own copy of the table, so it lists every row, the current
        ' one included, without sharing the grid's bound table.
        Dim LINK_KHO As DataTable = fdtKHO.Copy()
        cmbID_KHO_NHAN.SetupDataSource(LINK_KHO, "MA_KHO: Mã kho;TEN_KHO: Tên kho", "TEN_KHO", "ID_KHO")
        ' Cleared before DisplayKho so that later row changes in the grid refresh the fields.
        IsBusy = False
        DisplayKho()
    End Sub
    ''' <summary>
    ''' Add and Edit unlock the text boxes and disable the grid, so the selection cannot move while
    ''' m_clsKho holds the row being edited. Add also blanks the fields and preselects the session's
    ''' ID_DV. Any other value restores view mode.
    ''' </summary>
    Private Sub FORM_VIEW(ByVal action As Integer)
        ActionState = action
        If ActionState = E_ACTION_STATE.Add Or ActionState = E_ACTION_STATE.Edit Then
            SetControlsVisible(False, btnAdd, btnDelete, btnEdit, btnPrint, btnRefresh)
            SetControlsVisible(True, btnCancel, btnSave)

            txtTEN_KHO.ReadOnly = False
            txtMA_KHO.ReadOnly = False
            txtDIA_DIEM.ReadOnly = False
            txtThu_kho.ReadOnly = False
            txtdien_giai.ReadOnly = False
            txttel.ReadOnly = False
            txtfax.ReadOnly = False
            txtMA_KHO.Select()
            txtMA_KHO.Focus()
            If ActionState = E_ACTION_STATE.Add Then
                txtMA_KHO.Clear()
                txtTEN_KHO.Clear()
                txtDIA_DIEM.Clear()
                txtThu_kho.Clear()
                txtdien_giai.Clear()
                cmbDonVi.SelectedValue = SessionHelper.ID_DV
                cmbBoPhan.SelectedIndex = -1
                cmbID_KHO_NHAN.SelectedIndex = -1
                cmbPP_TINH_GIA.SelectedIndex = -1
                txttel.Clear()
                txtfax.Clear()
            End If
            grdList.Enabled = False
        Else
            SetControlsVisible(True, btnAdd, btnDelete, btnEdit, btnPrint, btnRefresh)
            SetControlsVisible(False, btnCancel, btnSave)
            txtMA_KHO.ReadOnly = True
            txtTEN_KHO.ReadOnly = True
            txtThu_kho.ReadOnly = True
            txtdien_giai.ReadOnly = True
            txttel.ReadOnly = True
            txtfax.ReadOnly = True
            txtDIA_DIEM.ReadOnly = True
            grdList.Enabled = True
            grdList.Focus()
        End If
    End Sub
    ''' <summary>
    ''' ID_KHO is left untouched, so in Edit mode it keeps the id that DisplayKho loaded; Update and
    ''' the duplicate check both rely on it. With no pricing method chosen, PP_TINH_GIA is stored as
    ''' 0.
    ''' </summary>
    Private Sub GetDisplayInfo()

        m_clsKho.MA_KHO = txtMA_KHO.Text
        m_clsKho.TEN_KHO = txtTEN_KHO.Text
        m_clsKho.DIA_DIEM = txtDIA_DIEM.Text
        m_clsKho.ID_DV = cmbDonVi.SelectedValue
        m_clsKho.ID_BP = cmbBoPhan.SelectedValue
        m_clsKho.ID_KHO_NHAN = cmbID_KHO_NHAN.SelectedValue
        m_clsKho.DIEN_THOAI = txttel.Text
        m_clsKho.SO_FAX = txtfax.Text
        m_clsKho.GHI_CHU = txtdien_giai.Text
        m_clsKho.TEN_THU_KHO = txtThu_kho.Text
        If cmbPP_TINH_GIA.SelectedIndex >= 0 Then
            m_clsKho.PP_TINH_GIA = cmbPP_TINH_GIA.SelectedValue
        Else
            m_clsKho.PP_TINH_GIA = 0
        End If
        m_clsKho.USER_ID = SessionHelper.UserID
    End Sub
    Private Sub DisplayKho()
        ' Reset first so that with no current row (Row is -1, for example in an empty grid) the
        ' controls show the reset values instead of the previous record.
        m_clsKho.ResetValue()
        If grdList.Row >= 0 Then m_clsKho.ImportDataRow(grdList.Rows(grdList.Row))

        txtDIA_DIEM.Text = m_clsKho.DIA_DIEM
        txtMA_KHO.Text = m_clsKho.MA_KHO
        txtTEN_KHO.Text = m_clsKho.TEN_KHO
        cmbDonVi.SelectedValue = m_clsKho.ID_DV
        cmbBoPhan.SelectedValue = m_clsKho.ID_BP
        cmbID_KHO_NHAN.SelectedValue = m_clsKho.ID_KHO_NHAN
        txttel.Text = m_clsKho.DIEN_THOAI
        txtfax.Text = m_clsKho.SO_FAX
        txtdien_giai.Text = m_clsKho.GHI_CHU
        txtThu_kho.Text = m_clsKho.TEN_THU_KHO
        cmbPP_TINH_GIA.SelectedValue = m_clsKho.PP_TINH_GIA

    End Sub
    ''' <summary>
    ''' Builds an in-memory list of five pricing methods with ids 1 to 5 and leaves MA_CTG empty.
    ''' The chosen id is saved as PP_TINH_GIA; picking the FIFO row, for example, stores 3.
    ''' </summary>
    Private Sub AddCachTinhGiaToCombo(ByRef oComboBox As Controls.ComboListControl)
        Dim dt As New DataTable("CachTinhGia")
        dt.Columns.Add("ID_CTG", GetType(Integer))
        dt.Columns.Add("MA_CTG", GetType(String))
        dt.Columns.Add("TEN_CTG", GetType(String))

        Dim dr As DataRow
        With dt
            dr = .NewRow()
            dr("ID_CTG") = 1
            dr("TEN_CTG") = "Tính giá thực tế"
            .Rows.Add(dr)
            dr = .NewRow()
            dr("ID_CTG") = 2
            dr("TEN_CTG") = "Tính giá trung bình"
            .Rows.Add(dr)
            dr = .NewRow()
            dr("ID_CTG") = 3
            dr("TEN_CTG") = "FIFO:Nhập trước Xuất trước"
            .Rows.Add(dr)
            dr = .NewRow()
            dr("ID_CTG") = 4
            dr("TEN_CTG") = "LIFO:Nhập sau Xuất trước"
            .Rows.Add(dr)
            dr = .NewRow()
            dr("ID_CTG") = 5
            dr("TEN_CTG") = "Tính giá đích danh"
            .Rows.Add(dr)

        End With

        With oComboBox
            .DisplayMember = "TEN_CTG"
            .ValueMember = "ID_CTG"

        End With
        oComboBox.DataSource = dt
        oComboBox.SetupDataSource(dt, "TEN_CTG", "ID_CTG")
        ' -1 matches no ID_CTG, so the combo starts with nothing selected.
        oComboBox.SelectedValue = -1
        oComboBox.SelectedValue = -1
    End Sub

    Private Sub Loadcombo()
        cmbDonVi.LoadDataSource(DonViClass.LoadingEnum.All)
        cmbBoPhan.LoadDataSource()
        AddCachTinhGiaToCombo(cmbPP_TINH_GIA)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ActionState = E_ACTION_STATE.Add
        FORM_VIEW(ActionState)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If Me.Owner IsNot Nothing Then Me.Owner.Activate()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Ignored when no record is loaded.
        If m_clsKho.ID_KHO <> 0 Then

            ActionState = E_ACTION_STATE.Edit
            FORM_VIEW(ActionState)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Only a completely empty code or name is rejected; text made only of spaces passes.
        If txtMA_KHO.Text = "" Then
            ThongBao("Quý vị phải nhập mã kho!")
            txtMA_KHO.Focus()
            Exit Sub
        ElseIf txtTEN_KHO.Text = "" Then
            ThongBao("Quý vị phải nhập tên kho!")
            txtTEN_KHO.Focus()
            Exit Sub
        End If


        ' Must run before Exist, which reads MA_KHO from m_clsKho.
        GetDisplayInfo()
        If ActionState = E_ACTION_STATE.Add Then
            ' On Add the code is checked against all rows. On Edit the record's own ID_KHO is
            ' passed, so keeping the same code on record 7 is not reported as a duplicate of
            ' itself.
            If m_clsKho.Exist(m_clsKho.MA_KHO) Then
                ThongBao("Mã kho đã tồn tại!")
                Exit Sub
            End If
            m_clsKho.Insert()
        ElseIf ActionState = E_ACTION_STATE.Edit Then
            If m_clsKho.Exist(m_clsKho.MA_KHO, m_clsKho.ID_KHO) Then
                ThongBao("Mã kho đã tồn tại!")
                Exit Sub
            End If
            m_clsKho.Update()
        End If
        ' Tells the owning form to reload, since the list it depends on has changed.
        If Me.Owner IsNot Nothing Then SetReloadState(Me.Owner, True)
        If CloseAfterSave Then
            ActionState = E_ACTION_STATE.None
            Me.Close()
        Else
            ' Reloading rebinds the grid and redisplays the current row before the form returns to
            ' view mode.
            LoadData()
            ActionState = E_ACTION_STATE.None
            FORM_VIEW(E_ACTION_STATE.None)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ActionState = E_ACTION_STATE.None
        FORM_VIEW(ActionState)
        ' Redisplaying the current grid row overwrites m_clsKho and discards whatever was typed.
        DisplayKho()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If m_clsKho.ID_KHO = 0 Then Exit Sub
        ' Deletion is refused while any row in BITvNhapXuatHHVT still references this ID_KHO.
        If Db.Exist("BITvNhapXuatHHVT", "ID_KHO", m_clsKho.ID_KHO) Then
            ThongBao("Xin lỗi, Quý vị không thể xoá danh mục [" & m_clsKho.TEN_KHO & "]" & vbNewLine & "(Danh mục này đã được sử dụng trên các chứng từ phát sinh)")
            Exit Sub
        End If
        Dim Msg As DialogResult
        Msg = ThongBao("Quý vị có muốn xoá kho( " & m_clsKho.TEN_KHO & " )không?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If Msg = DialogResult.Yes Then
            m_clsKho.Delete()
            If Me.Owner IsNot Nothing Then SetReloadState(Me.Owner, True)
            ' The row is removed from the grid locally instead of reloading the list. DisplayKho
            ' then shows whichever row became current.
            grdList.RemoveItem(grdList.Row)
            DisplayKho()
        End If
    End Sub

    ''' <summary>
    ''' F1 opens help, F2 prints, F3 edits, F4 adds, F12 saves, Ctrl+F8 deletes and F11 toggles
    ''' maximised. F5 to F7, F9 and F10 do nothing, and every other key goes to HandleNextTAB.
    ''' </summary>
    Private Sub frmKHO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            ActionHelp()
        ElseIf e.KeyCode = Keys.F2 Then
            If btnPrint.Visible AndAlso btnPrint.Enabled Then
                btnPrint_Click(btnPrint, e)
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            If btnEdit.Visible AndAlso btnEdit.Enabled Then
                btnEdit_Click(btnEdit, e)
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If btnAdd.Visible AndAlso btnAdd.Enabled Then
                btnAdd_Click(btnAdd, e)
            End If
        ElseIf e.KeyCode = Keys.F5 Then
        ElseIf e.KeyCode = Keys.F6 Then
        ElseIf e.KeyCode = Keys.F7 Then
        ElseIf e.Control And e.KeyCode = Keys.F8 Then
            If btnDelete.Visible AndAlso btnDelete.Enabled Then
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
            If btnSave.Visible AndAlso btnSave.Enabled Then
                btnSave_Click(btnSave, e)
            End If
        ElseIf e.KeyCode = Keys.Escape Then 'phim Esc
            ' Esc cancels in Add or Edit mode and closes the form otherwise.
            If ActionState = E_ACTION_STATE.Add Or ActionState = E_ACTION_STATE.Edit Then
                If btnCancel.Visible AndAlso btnCancel.Enabled Then
                    btnCancel_Click(btnCancel, e)
                End If
            Else
                If btnClose.Visible AndAlso btnClose.Enabled Then
                    btnClose_Click(btnClose, e)
                End If
            End If
        Else
            HandleNextTAB(CType(sender, Form), e)
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    End Sub

    Private Sub grdList_AfterRowColChange(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdList.AfterRowColChange
        If IsBusy Then Exit Sub
        ' Redisplays only when the row changes, so moving between columns of the same row does not
        ' reset the fields.
        If e.NewRange.TopRow <> e.OldRange.TopRow Then
            DisplayKho()
        End If
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        ' Reloads the list and shows the current row again, replacing any values the grid was
        ' holding.
        LoadData()
    End Sub
End Class
