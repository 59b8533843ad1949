' Loads a filtered list of records into grdNguonLucList and shows the selected record's details on
' whichever tab is active. It moves field values between the form controls and the shared
' m_clsNguonLuc object in both directions, switches the form between browsing and editing, and
' validates input before saving. The list loader sets IsBusy while it rebinds, so the detail
' loader ignores calls made during that time. The list loader then loads the details once itself.
' m_CurrentRow carries the selected row across reloads.
Imports C1.Win.C1FlexGrid
Imports TELDARA.CoreLib
Imports TELDARA.Controls
Imports TELDARA.Extensions

Partial Public Class NguonLucForm
    Inherits FormBase16

    Private WithEvents cmbID_NHOM_NL As TELDARA.Controls.ComboListControl
    Private WithEvents cmbID_QG As TELDARA.Controls.ComboListControl
    Private WithEvents cmbID_NHOM_DVT As TELDARA.Controls.ComboListControl
    Private WithEvents cmbID_DVT As TELDARA.Controls.ComboListControl
    Private WithEvents cmbID_CACHTINH_CP As TELDARA.Controls.ComboListControl
    Private WithEvents grdDonViTinhQuyDoi As TELDARA.Controls.GridControl
    Private WithEvents btnAddItem As TELDARA.Controls.ButtonControl
    Private WithEvents btnRemoveItem As TELDARA.Controls.ButtonControl
    Private WithEvents btnAddAllItem As TELDARA.Controls.ButtonControl
    Private WithEvents btnSaveItem As TELDARA.Controls.ButtonControl
    Private WithEvents txtFilterDVT As TELDARA.Controls.TextControl
    Private WithEvents SearchPanel1 As C1.Win.C1FlexGrid.C1FlexGridSearchPanel

#Region "Nguồn lực"
    ''' <summary>
    ''' Reloads the table filtered by m_BIT_LOAI_NL and m_ID_NHOM_NL, rebinds the grid, updates the
    ''' record count and then reselects the row that was current before the reload.
    ''' </summary>
    Sub loadDanhSachNguonLuc()
        Me.Cursor = Cursors.WaitCursor

        m_dtNguonLuc = m_clsNguonLuc.loadNguonLuc(m_BIT_LOAI_NL, m_ID_NHOM_NL)
        ' Rebinding happens while IsBusy is True, so loadChiTietNguonLuc returns at once if the
        ' grid raises row changes here. Details are loaded once, further down.
        Me.IsBusy = True

        grdNguonLucList.DataSource = m_dtNguonLuc
        grdNguonLucList.RestoreCaption()

        lblSoBanGhi.Text = String.Format(App.NumberOfRecordPattern, m_dtNguonLuc.DefaultView.Count)
        Me.IsBusy = False
        grdNguonLucList.Select()
        Me.Cursor = Cursors.Default
        ' Only the upper bound can apply here. For example, if m_CurrentRow is 10 and the reloaded
        ' grid has 6 rows including 1 fixed row, i is clamped to 5, the last row.
        If m_CurrentRow >= grdNguonLucList.Rows.Fixed Then
            Dim i As Integer = m_CurrentRow
            If i < grdNguonLucList.Rows.Fixed Or i > grdNguonLucList.Rows.Count - 1 Then i = grdNguonLucList.Rows.Count - 1
            grdNguonLucList.SelectEx(i)
        Else
            grdNguonLucList.FocusEx()
        End If
        ReLoad = False
        ' Passing -1 makes the detail loader read the record from the current grid row rather than
        ' loading it by ID.
        loadChiTietNguonLuc(-1)
        SetSelectMode()
    End Sub
    ''' <summary>
    ''' A negative ID takes the ID and values from the selected grid row. Any other ID loads the
    ''' record through m_clsNguonLuc.Load. Afterwards, only the tab that is currently shown is
    ''' refreshed.
    ''' </summary>
    Sub loadChiTietNguonLuc(ByVal iID_NL As Integer, Optional ByVal _Action As Integer = 0)
        If IsBusy Then Exit Sub
        m_CurrentRow = grdNguonLucList.Row
        m_clsNguonLuc.ResetValue()

        If iID_NL < 0 Then
            If grdNguonLucList.Row >= grdNguonLucList.Rows.Fixed Then
                iID_NL = DataHelper.GetValue(grdNguonLucList.Item(grdNguonLucList.Row, "ID_NL"), 0)
                m_clsNguonLuc.ImportDataRow(grdNguonLucList.Rows(grdNguonLucList.Row))
            End If
        Else
            m_clsNguonLuc.Load(iID_NL)
        End If
        ' If the ID was negative and no data row is selected, the negative value passed in is
        ' stored as ID_NL.
        m_clsNguonLuc.ID_NL = iID_NL
        Select Case c1tMain.SelectedTab.Name
            Case tpgDetail.Name
                bit1NguonLuc_Show(_Action)
            Case tpgDonViTinhQuyDoi.Name
                LoadNguonLucDonViTinhQuyDoi()
            Case tpgHinhAnh.Name
                loadImage()
        End Select
        ' Marks the detail tab as already run once.
        tpgDetail.Tag = 0 'Chạy lần đầu
    End Sub
    ''' <summary>
    ''' New and Update states switch to the detail tab and disable the grid. They show Save, Cancel
    ''' and btnNLCP and hide the browsing buttons. Any other state reverses all of this and returns
    ''' focus to the grid.
    ''' </summary>
    Private Sub setFormState(ByVal action As Integer)
        ErrorProvider1.Clear()
        Me.ActionState = action
        Dim BoolEnable As Boolean = False
        If Me.ActionState = EActionState.actionStateNew Or Me.ActionState = EActionState.actionStateUpdate Then
            BoolEnable = True
            If c1tMain.SelectedTab.Name <> tpgDetail.Name Then
                c1tMain.SelectedTab = tpgDetail
            End If

            txtMA_NL.Enabled = True
            Me.ActiveControl = cmbID_NHOM_NL
            cmbID_NHOM_NL.Select()
            cmbID_NHOM_NL.Focus()

        Else
            BoolEnable = False
            txtMA_NL.Enabled = False
            Me.ActiveControl = grdNguonLucList
            grdNguonLucList.Select()
            grdNguonLucList.FocusEx()
        End If
        grdNguonLucList.Enabled = Not (BoolEnable)
        SetControlsVisible(BoolEnable, btnSave, btnCancel, btnNLCP)
        SetControlsVisible(Not (BoolEnable), btnAdd, btnSelect, btnEdit, btnDelete, btnCopy, btnPrint, btnImport)
    End Sub
    Private Sub bit1NguonLuc_Show(Optional ByVal _Action As Integer = 0)
        ' A zero ID means the value is unset. Each such field falls back to the form-level filter
        ' value, so a record with no group or type takes the current ones.
        If m_clsNguonLuc.ID_NHOM_NL = 0 Then 'mặc định khi mà Form này được đưa về trạng thái ẩn cái cây
            m_clsNguonLuc.ID_NHOM_NL = m_ID_NHOM_NL
        End If
        If m_clsNguonLuc.BIT_LOAI_NL = 0 Then
            m_clsNguonLuc.BIT_LOAI_NL = m_BIT_LOAI_NL
        End If
        If m_clsNguonLuc.ID_NHOM_DVT = 0 Then
            m_clsNguonLuc.ID_NHOM_DVT = m_ID_NHOM_DVT
        End If
        cmbID_NHOM_NL.SelectedValue = m_clsNguonLuc.ID_NHOM_NL
        txtMA_NL.Tag = m_clsNguonLuc.ID_NL
        txtMA_NL.Text = m_clsNguonLuc.MA_NL
        txtTEN_NL.Text = m_clsNguonLuc.TEN_NL
        txtTEN_NL_E.Text = m_clsNguonLuc.TEN_NL_E
        txtNAM_SX.Text = m_clsNguonLuc.NAM_SX
        cmbID_QG.SelectedValue = m_clsNguonLuc.ID_QG
        txtMAU_SX.Text = m_clsNguonLuc.MAU_SX
        txtMA_SX.Text = m_clsNguonLuc.MA_SX
        txtHANG_SX.Text = m_clsNguonLuc.HANG_SX
        txtTSKT.Text = m_clsNguonLuc.TSKT
        txtGHI_CHU.Text = m_clsNguonLuc.GHI_CHU
        If Not (m_clsNguonLuc.ID_NHOM_DVT = 0) Then
            cmbID_NHOM_DVT.SelectedValue = m_clsNguonLuc.ID_NHOM_DVT
        Else
            cmbID_NHOM_DVT.SelectedIndex = -1
            ' Clears the unit-group selection when the record has none.
            cmbID_NHOM_DVT.SelectedIndex = -1
        End If
        If (Not m_clsNguonLuc.ID_DVT = 0) Then
            cmbID_DVT.SelectedValue = m_clsNguonLuc.ID_DVT
        Else
            ' With no unit stored, Select___ID_DVTCB picks one for the unit combo.
            Select___ID_DVTCB()
        End If
        txtMA_VACH.Text = m_clsNguonLuc.MA_VACH

        lsvLoaiNL.BIT_LOAI_NL = m_clsNguonLuc.BIT_LOAI_NL
        ' With action 22, the loaded values stay on screen but the ID is set to 0 and "+" is
        ' appended to the code. For example, code "ABC" becomes "ABC+". Focus then moves to the
        ' code box for editing.
        If _Action = 22 Then
            m_clsNguonLuc.ID_NL = 0
            txtMA_NL.Tag = m_clsNguonLuc.ID_NL
            txtMA_NL.Text = m_clsNguonLuc.MA_NL & "+"
            Me.ActiveControl = txtMA_NL
            txtMA_NL.Focus()
        End If

        drdDoiTuong.ID = m_clsNguonLuc.ID_DT
        c1nHAN_MUC_TON_TOI_THIEU.Value = m_clsNguonLuc.TON_SAN
        c1nHAN_MUC_TON_TOI_DA.Value = m_clsNguonLuc.TON_TRAN
    End Sub
    ''' <summary>
    ''' Reverses bit1NguonLuc_Show by copying control values back into m_clsNguonLuc. A combo with
    ''' no selection is stored as 0.
    ''' </summary>
    Private Sub bit1NguonLuc_Get()
        m_clsNguonLuc.ID_NHOM_NL = IIf(cmbID_NHOM_NL.SelectedIndex < 0, 0, cmbID_NHOM_NL.SelectedValue)
        ' The ID comes from txtMA_NL.Tag, which bit1NguonLuc_Show filled in, so the record's
        ' identity is kept while its code is edited.
        m_clsNguonLuc.ID_NL = IIf(txtMA_NL.Tag Is Nothing, 0, txtMA_NL.Tag)
        m_clsNguonLuc.MA_NL = IIf(txtMA_NL.Text = "", "", txtMA_NL.Text)
        m_clsNguonLuc.TEN_NL = IIf(txtTEN_NL.Text = "", "", txtTEN_NL.Text)
        m_clsNguonLuc.TEN_NL_E = IIf(txtTEN_NL_E.Text = "", "", txtTEN_NL_E.Text)
        m_clsNguonLuc.NAM_SX = txtNAM_SX.Text
        m_clsNguonLuc.ID_QG = IIf(cmbID_QG.SelectedIndex < 0, 0, cmbID_QG.SelectedValue)
        m_clsNguonLuc.MA_SX = IIf(txtMA_SX.Text = "", "", txtMA_SX.Text)
        m_clsNguonLuc.MAU_SX = IIf(txtMAU_SX.Text = "", "", txtMAU_SX.Text)
        m_clsNguonLuc.HANG_SX = IIf(txtHANG_SX.Text = "", "", txtHANG_SX.Text)
        m_clsNguonLuc.TSKT = IIf(txtTSKT.Text = "", "", txtTSKT.Text)
        m_clsNguonLuc.GHI_CHU = IIf(txtGHI_CHU.Text = "", "", txtGHI_CHU.Text)

        m_clsNguonLuc.ID_NHOM_DVT = IIf(cmbID_NHOM_DVT.SelectedIndex < 0, 0, cmbID_NHOM_DVT.SelectedValue)
        m_clsNguonLuc.ID_DVT = IIf(cmbID_DVT.SelectedIndex < 0, 0, cmbID_DVT.SelectedValue)
        m_clsNguonLuc.MA_VACH = txtMA_VACH.Text
        m_clsNguonLuc.BIT_LOAI_NL = lsvLoaiNL.BIT_LOAI_NL
        m_clsNguonLuc.ID_DT = drdDoiTuong.ID
        m_clsNguonLuc.TON_SAN = DataHelper.Parse(Of Decimal)(c1nHAN_MUC_TON_TOI_THIEU.Value)
        m_clsNguonLuc.TON_TRAN = DataHelper.Parse(Of Decimal)(c1nHAN_MUC_TON_TOI_DA.Value)

    End Sub
    ''' <summary>
    ''' Runs every check instead of stopping at the first failure. It builds one message, marks the
    ''' failing boxes, and focuses the first control that failed.
    ''' </summary>
    Private Function bit1NguonLuc_ValidInput() As Boolean
        Dim Errors As Integer = 0
        Dim errMsg = ""
        Dim ctlFocus As Object = Nothing
        Dim strMsg As String

        If txtMA_NL.Text = "" Then
            Errors += 1
            ErrorProvider1.SetError(txtMA_NL, "Dữ liệu không hợp lệ")
            If ctlFocus Is Nothing Then ctlFocus = txtMA_NL
            errMsg = errMsg & vbCrLf & "- Chưa nhập mã nguồn lực"
        Else
            ' As a side effect, valid text is also written into m_clsNguonLuc.
            m_clsNguonLuc.MA_NL = txtMA_NL.Text
        End If

        'Validating. TEN_NL
        If txtTEN_NL.Text = "" Then
            Errors += 1
            ErrorProvider1.SetError(txtTEN_NL, "Dữ liệu không hợp lệ")
            If ctlFocus Is Nothing Then ctlFocus = txtTEN_NL
            errMsg = errMsg & vbCrLf & "- Chưa nhập tên nguồn lực"
        Else
            m_clsNguonLuc.TEN_NL = txtTEN_NL.Text
        End If

        ' The duplicate check runs even when the code is empty. It passes the record's current
        ' ID_NL, which is 0 for a copy made with action 22. This error is reported only in the
        ' message; no ErrorProvider mark is set.
        If m_clsNguonLuc.ExistExID(txtMA_NL.Text, m_clsNguonLuc.ID_NL) Then
            Errors += 1
            If ctlFocus Is Nothing Then ctlFocus = txtMA_NL
            errMsg = errMsg & vbCrLf & "- Nguồn lực này đã tồn tại"
        End If

        ' For example, if both the code and the name are empty, Errors is 2. The message lists
        ' both lines, focus goes to txtMA_NL, and False is returned.
        If Errors > 0 Then
            If Not errMsg = "" Then
                strMsg = "Quý vị kiểm tra lại các thông tin sau: " & errMsg
                Fx.ThongBao(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Information, ContentAlignment.MiddleLeft, "", eDefaultButton.Button1)
            End If
            If Not ctlFocus Is Nothing Then ctlFocus.focus()
            Return False
        Else
            Return True
        End If
    End Function
#End Region
End Class
